Imports System.Runtime.CompilerServices
Namespace Sy.UI.Common
    Public Class ListViewHelper
        ''' <summary>
        ''' 选中了的项目传入act
        ''' </summary>
        ''' <param name="Ltv">ListView</param>
        ''' <param name="act">传入ListViewItem,执行的操作</param>
        ''' <param name="SelectedCount">必须选中多少个才执行</param>
        Public Shared Function SelectedItemExecuter(Ltv As ListView, act As Action(Of ListViewItem), Optional SelectedCount As Integer = 1) As Boolean
            ' With the default of 1, act runs only when exactly one item is selected.
            Return Executer(Ltv.SelectedItems, act, SelectedCount)
        End Function

        ''' <summary>
        ''' 选中了的 CheckBox 项目传入act
        ''' </summary>
        ''' <param name="Ltv">ListView</param>
        ''' <param name="act">传入ListViewItem,执行的操作</param>
        Public Shared Function CheckItemExecuter(Ltv As ListView, act As Action(Of ListViewItem)) As Boolean
            ' Count 0 runs act on every checked item and returns False when none is checked.
            Return Executer(Ltv.CheckedItems, act, 0)
        End Function
        ''' <summary>
        ''' 所有项目都传入act
        ''' </summary>
        ''' <param name="Ltv">ListView</param>
        ''' <param name="act">传入ListViewItem,执行的操作</param>
        Public Shared Function AllItemExecuter(Ltv As ListView, act As Action(Of ListViewItem)) As Boolean
            Return Executer(Ltv.Items, act, 0)
        End Function
        ''' <summary>
        ''' 所有项目都传入act
        ''' </summary>
        ''' <param name="Ltv">ListView</param>
        ''' <param name="act">传入ListViewItem,执行的操作</param>
        ''' <param name="Count">必须有多少个才执行,为0则全部执行</param>
        Public Shared Function Executer(Ltv As IList, act As Action(Of ListViewItem), Count As Integer) As Boolean
            If Count < 0 Then
                Throw New ArgumentOutOfRangeException("CheckCount", Count, "Can't < 0")
            End If
            If Count = 0 Then
                Dim IsExecute As Boolean = False
                ' Every entry must be a ListViewItem, or the loop throws InvalidCastException.
                For Each SItem As ListViewItem In Ltv
                    act(SItem)
                    IsExecute = True
                Next
                Return IsExecute
            Else
                Dim IsExecute As Boolean = False
                ' The count must match exactly: with Count 2 and three items, act never runs and
                ' False is returned.
                If Ltv.Count = Count Then
                    IsExecute = True
                    For Each item As ListViewItem In Ltv
                        act(item)
                    Next
                End If
                Return IsExecute
            End If
        End Function
        ''' <summary>
        ''' ListView 列标题点击事件,因是静态,每个ListView可能要编写 this.ListView_ColumnClick 函数
        ''' </summary>
        Public Shared Sub ListView_ColumnClick(sender As Object, e As ColumnClickEventArgs)
            ' Determine whether the column is the same as the last column clicked.
            Dim Ltv As ListView = TryCast(sender, ListView)
            Dim Sorter As ListViewColumnSorter
            ' The first click installs the sorter, and later clicks reuse it so the column and
            ' direction persist between clicks.
            If Ltv.ListViewItemSorter Is Nothing Then
                Sorter = New ListViewColumnSorter()
                Ltv.ListViewItemSorter = Sorter
            Else
                ' Throws InvalidCastException if a sorter of another type was already assigned.
                Sorter = DirectCast(Ltv.ListViewItemSorter, ListViewColumnSorter)
            End If
            ' Clicking the same column flips the direction, while a new column always starts
            ' ascending.
            If e.Column = Sorter.SortColumn Then
                ' Reverse the current sort direction for this column.
                If Sorter.Order = SortOrder.Ascending Then
                    Sorter.Order = SortOrder.Descending
                Else
                    Sorter.Order = SortOrder.Ascending
                End If
            Else
                ' Set the column number that is to be sorted; default to ascending.
                Sorter.SortColumn = e.Column
                Sorter.Order = SortOrder.Ascending
            End If
            ' Perform the sort with these new sort options.
            Ltv.Sort()
        End Sub
    End Class
End Namespace
