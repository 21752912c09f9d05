Imports System.ComponentModel

Namespace Global.com.sap.bi.et.wad.ui.Forms

    ' The program's own control layer: each class is the Windows Forms class of that name, so
    ' the designer files can hand it on to Windows Forms arrays and collections.

    Public Class Form
        Inherits System.Windows.Forms.Form
    End Class

    Public Class UserControl
        Inherits System.Windows.Forms.UserControl
    End Class

    Public Class TextBox
        Inherits System.Windows.Forms.TextBox
    End Class

    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

        ''' <summary>
        ''' Mono's combo box drops its selection when its bound list is reset, as AcceptChanges
        ''' does; the selection follows the list's position again, as in the .NET Framework.
        ''' </summary>
        Protected Overrides Sub SetItemsCore(ByVal value As IList)
            MyBase.SetItemsCore(value)
            If DataManager IsNot Nothing Then SelectedIndex = DataManager.Position
        End Sub
    End Class

    Public Class DataGrid
        Inherits System.Windows.Forms.DataGrid

        Private mList As IBindingList
        Private mLetGo As Boolean
        Private mOwnChange As Boolean

        ''' <summary>
        ''' Mono's grid fails when its list grows from empty: it moves to the first row before it
        ''' has made its rows, and keeps its current row at 0 from then on. So the grid lets go of
        ''' its source while the list is empty, and binds to it again once the list has rows.
        ''' </summary>
        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            ' Mono's grid also hands its own source on again when it makes its window.
            If mOwnChange OrElse (mLetGo AndAlso DataSource Is Nothing) Then Return
            If mList IsNot Nothing Then RemoveHandler mList.ListChanged, AddressOf List_ListChanged
            mLetGo = False
            mList = TryCast(DataSource, IBindingList)
            If mList IsNot Nothing Then
                AddHandler mList.ListChanged, AddressOf List_ListChanged
                List_ListChanged(mList, Nothing)
            End If
        End Sub

        Private Sub List_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            Dim myEmpty As Boolean = mList.Count = 0
            If myEmpty <> mLetGo Then
                mLetGo = myEmpty
                mOwnChange = True
                DataSource = If(myEmpty, Nothing, mList)
                mOwnChange = False
            End If
        End Sub

        ''' <summary>
        ''' Mono's grid edits its current cell when it is entered and ends the edit when it is
        ''' left, and fails at both while it has let go of its source.
        ''' </summary>
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If Not mLetGo Then MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If Not mLetGo Then MyBase.OnLeave(e)
        End Sub
    End Class

    Public Class DataGridTableStyle
        Inherits System.Windows.Forms.DataGridTableStyle
    End Class

    Public MustInherit Class DataGridColumnStyle
        Inherits System.Windows.Forms.DataGridColumnStyle

        ''' <summary>
        ''' The grid paints a cell through this overload. It hands on to the overload that the
        ''' column styles override, as the .NET Framework's base does; Mono's base paints nothing.
        ''' </summary>
        Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
            Paint(g, bounds, source, rowNum, alignToRight)
        End Sub
    End Class

    Public Class Button
        Inherits Global.Syncfusion.Windows.Forms.ButtonAdv
    End Class

    Public Class ContextMenu
        Inherits System.Windows.Forms.ContextMenu
    End Class

    Public Class MenuItem
        Inherits System.Windows.Forms.MenuItem
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox
    End Class

    Public Class RadioButton
        Inherits System.Windows.Forms.RadioButton
    End Class

    Public Class Panel
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label
    End Class

    Public Class AccessibleLabel
        Inherits Label
    End Class

    Public Class StatusBar
        Inherits System.Windows.Forms.StatusBar
    End Class

    Public Class StatusBarPanel
        Inherits System.Windows.Forms.StatusBarPanel
    End Class

    Public Class PictureBox
        Inherits System.Windows.Forms.PictureBox
    End Class

End Namespace
