Imports com.sap.bi.et.wad.controllib

''' <summary>
''' Does the host program's part, and no more: a main form that hosts the snippet pane, and a
''' button that edits a short XML text in the XML editor and shows what comes back.
''' </summary>
Public Class ExampleForm
    Inherits Form

    Private WithEvents btnEDITXML As New Button
    Private lblRESULT As New Label
    Private mXML As String = "<a><b>text</b></a>"

    Public Sub New()
        Text = "Snippet pane example"
        ClientSize = New Size(340, 300)
        Dim mySnippets As New WADctlSnippet
        mySnippets.Location = New Point(6, 6)
        Controls.Add(mySnippets)
        btnEDITXML.Text = "Edit XML ..."
        btnEDITXML.SetBounds(6, 230, 100, 24)
        lblRESULT.SetBounds(112, 230, 222, 64)
        lblRESULT.Text = mXML
        Controls.Add(btnEDITXML)
        Controls.Add(lblRESULT)
    End Sub

    Private Sub btnEDITXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEDITXML.Click
        Dim myResult As DialogResult = WADdlgEditXML.EditXML(mXML, Nothing)
        lblRESULT.Text = myResult.ToString() & ": " & mXML
    End Sub

    <STAThread()>
    Public Shared Sub Main()
        Application.Run(New ExampleForm)
    End Sub

End Class
