' Attaches list-column display settings to a property or field: whether it shows, text alignment,
' width, title and order. Before GetTile or GetText is used, SetMemberInfo must supply the
' reflected member, since the title falls back to its name and the text is read from its value.
' SetGetTextMethod can instead supply a parameterless method that GetText invokes on the object. A
' translation function, set once through SetI18NFunc, is shared by all instances and applied to
' every title. Instances compare by Sort, which puts item-text columns first.
Namespace Sy.UI.Common
    ''' <summary>
    ''' 添加到列表的配置信息 Property 
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field, Inherited:=False)>
    Public NotInheritable Class UIAdapterAttribute
        Inherits Attribute
        Implements IComparable(Of UIAdapterAttribute)
        ''' <summary>
        ''' 表示是否显示
        ''' </summary>
        ''' <returns>默认True即显示</returns>
        Public ReadOnly Property Value As Boolean = True
        ''' <summary>
        ''' 显示出来的文字对齐方式,默认是Center
        ''' </summary>
        Public TextAlign As HorizontalAlignment = Windows.Forms.HorizontalAlignment.Center
        ''' <summary>
        ''' 显示宽度
        ''' </summary>
        ''' <returns>默认60</returns>
        Public Property Width As Integer = 60
        ''' <summary>
        ''' 是否返回本身的ToString()文本而不是从Property读取值，默认False
        ''' </summary>
        ''' <returns>默认False</returns>
        Public Property IsItemText As Boolean
        ''' <summary>
        ''' 显示的标题
        ''' </summary>
        ''' <returns>默认为Property的Name</returns>
        Public Property Title As String = Nothing
        ''' <summary>
        ''' 获取排序,rw
        ''' </summary>
        Public Property Sort As Short
            Get
                ' Item-text columns report Short.MinValue whatever order was stored, so they sort
                ' ahead of the others; for example, a stored 5 with IsItemText set still returns
                ' -32768.
                If IsItemText Then
                    Return Short.MinValue
                End If
                ' _Sort is written only by the Short setter, so narrowing it back to Short stays
                ' in range.
                Return CShort(_Sort)
            End Get
            Set(value As Short)
                _Sort = value
            End Set
        End Property

        ''' <summary>
        ''' Holds Nothing until SetMemberInfo runs, and GetTile and the default path of GetText
        ''' dereference it.
        ''' </summary>
        Private m As Reflection.MemberInfo

        Public Sub SetMemberInfo(m As Reflection.MemberInfo)
            Me.m = m
        End Sub
        ''' <summary>
        ''' Shared, so a function set through any instance or the class affects the titles of all of
        ''' them.
        ''' </summary>
        Private Shared I18NFunc As Func(Of String, String)
        ''' <summary>
        ''' 设置国际化标题方法,请在初始化时调用
        ''' </summary>
        Public Shared Sub SetI18NFunc(I18NFunc As Func(Of String, String))
            UIAdapterAttribute.I18NFunc = I18NFunc
        End Sub
        ''' <summary>
        ''' 获取Title,如果I18NFunc不为Null则调用
        ''' </summary>
        Public Function GetTile() As String
            ' An explicit Title wins over the member name; a property Age with no Title yields
            ' "Age" before any translation.
            Dim Text As String = If(Me.Title, m.Name)
            Return If(IsNull(I18NFunc), Text, I18NFunc(Text))
        End Function

        Dim _GetText As Reflection.MethodInfo
        Public Sub SetGetTextMethod(_GetText As Reflection.MethodInfo)
            Me._GetText = _GetText
        End Sub
        ''' <summary>
        ''' 读取文本
        ''' </summary>
        Public Function GetText(obj As Object) As String
            ' With no custom method the member's own value is read; the null-conditional call
            ' returns Nothing for a null value instead of throwing.
            If _GetText Is Nothing Then
                If m.MemberType = Reflection.MemberTypes.Field Then
                    Return CType(m, Reflection.FieldInfo).GetValue(obj)?.ToString
                Else
                    Return CType(m, Reflection.PropertyInfo).GetValue(obj, Nothing)?.ToString
                End If
            Else
                ' The custom method is invoked on obj with no arguments, and its result is
                ' converted with CStr.
                Return CStr(_GetText.Invoke(obj, Nothing))
            End If
        End Function

        Public GetTextMethodName As String
        Private _Sort As Integer
        Public Function CompareTo(other As UIAdapterAttribute) As Integer Implements System.IComparable(Of UIAdapterAttribute).CompareTo
            ' Orders ascending by Sort, so lower values come first.
            Return Sort.CompareTo(other.Sort)
        End Function
        '-----------------构造函数
#Region "Construct"
        Public Sub New()
        End Sub
        Public Sub New(visibility As Boolean)
            Me.New(visibility, False)
        End Sub
        Public Sub New(visibility As Boolean, IsItemText As Boolean)
            ' Assigns the backing field because Value has no setter.
            _Value = visibility
            Me.IsItemText = IsItemText
        End Sub

        Public Sub New(Title As String)
            Me.Title = Title
        End Sub
        Public Sub New(Title As String, width As Integer)
            Me.New(Title)
            Me.Width = width
        End Sub
        Public Sub New(Title As String, IsItemText As Boolean, width As Integer)
            Me.New(Title)
            Me.IsItemText = IsItemText
            Me.Width = width
        End Sub
        Public Sub New(Title As String, visibility As Boolean, IsItemText As Boolean, width As Integer)
            Me.New(visibility, IsItemText)
            Me.Title = Title
            Me.Width = width
        End Sub
        Public Sub New(width As Integer)
            Me.Width = width
        End Sub

#End Region

    End Class
End Namespace
