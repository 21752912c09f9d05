Imports System.Reflection
Imports com.sap.bi.et.common
Imports com.sap.bi.et.wad.controllib

' The forms share one message loop and the pane shares its data, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does the host program's part for the tests. The test command runs with a temporary home, so
''' the user's folder and registry here are not the real ones.
''' </summary>
Module TestHost

    Public ReadOnly UserSnippets As String = BExFileServices.GetStableUserDirectory() & "snippets.xml"
    Public ReadOnly ShippedSnippets As String = BExFileServices.GetEntryAssemblyDirectory() & "snippets.xml"

    ''' <summary>Runs the pane's first-use load again, as a new start of the program does.</summary>
    Public Sub RestartPane()
        GetType(WADctlSnippet).TypeInitializer.Invoke(Nothing, Nothing)
    End Sub

    Public Function Host(ByVal iControl As Control) As Form
        Dim myForm As New Form
        myForm.ClientSize = New Size(iControl.Width + 20, iControl.Height + 20)
        myForm.Controls.Add(iControl)
        myForm.Show()
        Application.DoEvents()
        Return myForm
    End Function

    ''' <summary>Paints the grid into a bitmap as it paints itself on screen.</summary>
    Public Function PaintGrid(ByVal iGrid As DataGrid) As Bitmap
        Dim myBitmap As New Bitmap(iGrid.ClientSize.Width, iGrid.ClientSize.Height)
        Using myGraphics As Graphics = Graphics.FromImage(myBitmap)
            GetType(Control).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance) _
                .Invoke(iGrid, {New PaintEventArgs(myGraphics, iGrid.ClientRectangle)})
        End Using
        Return myBitmap
    End Function

    ''' <summary>The colour inside a cell, clear of its text, image and outline.</summary>
    Public Function CellColor(ByVal iBitmap As Bitmap, ByVal iGrid As DataGrid, ByVal iRow As Integer, ByVal iColumn As Integer, Optional ByVal iX As Integer = -3) As Color
        Dim myCell As Rectangle = iGrid.GetCellBounds(iRow, iColumn)
        Return iBitmap.GetPixel(If(iX < 0, myCell.Right + iX, myCell.X + iX), myCell.Y + 3)
    End Function

    Public Function SolidImage(ByVal iColor As Color) As Bitmap
        Dim myImage As New Bitmap(16, 16)
        Using myGraphics As Graphics = Graphics.FromImage(myImage)
            myGraphics.Clear(iColor)
        End Using
        Return myImage
    End Function

    ''' <summary>
    ''' Shows a modal dialog through the call, and runs the action on it from the dialog's own
    ''' message loop, as a user would act on it. A failure in the action closes the dialog and
    ''' fails the test.
    ''' </summary>
    Public Function ShowWith(Of T As Form)(ByVal iAction As Action(Of T), ByVal iShow As Func(Of DialogResult)) As DialogResult
        Dim myFailure As Exception = Nothing
        Dim myTimer As New Timer With {.Interval = 50}
        AddHandler myTimer.Tick,
            Sub()
                For Each myForm As Form In Application.OpenForms
                    If TypeOf myForm Is T AndAlso myForm.Visible Then
                        myTimer.Stop()
                        Try
                            iAction(CType(myForm, T))
                        Catch ex As Exception
                            myFailure = ex
                            myForm.Close()
                        End Try
                        Exit For
                    End If
                Next
            End Sub
        myTimer.Start()
        Dim myResult As DialogResult = iShow()
        myTimer.Dispose()
        If myFailure IsNot Nothing Then Throw New Xunit.Sdk.XunitException("In the dialog: " & myFailure.Message)
        Return myResult
    End Function

    Public Function SameColor(ByVal iExpected As Color, ByVal iActual As Color) As Boolean
        Return iExpected.ToArgb() = iActual.ToArgb()
    End Function

End Module
