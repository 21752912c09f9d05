Imports System.Xml
Imports com.sap.bi.et.common
Imports com.sap.bi.et.wad.controllib
Imports com.sap.bi.et.wad.wadconst

''' <summary>
''' These tests open the XML edit dialog through TestHost.ShowWith, act on its controls from the
''' dialog's own message loop, and then check the dialog result and what EditXML handed back. The
''' string form writes the text back into the caller's variable only on OK. The element form
''' replaces the element's children. The last two tests check the text helpers directly: WADText
''' fills in placeholders, and the line/index converters map between text positions and line and
''' column numbers.
''' </summary>
Public Class XmlEditorTests

    ''' <summary>
    ''' The schema lets element a in urn:t hold one b of type xs:int, so "&lt;b&gt;x&lt;/b&gt;" is
    ''' well-formed but fails validation.
    ''' </summary>
    Private Const cSchema As String =
        "<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema' targetNamespace='urn:t' elementFormDefault='qualified'>" &
        "<xs:element name='a'><xs:complexType><xs:sequence><xs:element name='b' type='xs:int'/></xs:sequence></xs:complexType></xs:element>" &
        "</xs:schema>"

    <Fact>
    Public Sub EditXMLChecksEachChangeAndHandsTheTextBackOnlyOnOK()
        Dim myText As String = "<a/>"
        Dim myResult As DialogResult = ShowWith(Of WADdlgEditXML)(
            Sub(d)
                Assert.Equal("Edit the XML Attribute. Press 'Validate' to validate it.", d.txtTopDescription.Text)
                Assert.True(d.btnOK.Enabled)
                Assert.True(d.btnSample.Visible)
                ' No Validate press is needed here, since each change of the text is checked at
                ' once. An unclosed tag disables OK and makes XML return Nothing.
                d.txtXML.Text = "<a>"
                Assert.False(d.btnOK.Enabled)
                Assert.Equal("Not a valid XML Fragment", d.SBPnlWarn.Text)
                Assert.Null(d.XML)
                ' The sample button puts the sample text into the box. That text parses, so OK
                ' comes back and the warning clears.
                d.btnSample.PerformClick()
                Assert.Equal("<s/>", d.txtXML.Text)
                Assert.True(d.btnOK.Enabled)
                Assert.Equal("", d.SBPnlWarn.Text)
                ' With no schema, any well-formed fragment enables OK.
                d.txtXML.Text = "<b>x</b>"
                d.btnOK.PerformClick()
            End Sub, Function() WADdlgEditXML.EditXML(myText, Nothing, iSampleXML:="<s/>"))
        Assert.Equal(DialogResult.OK, myResult)
        Assert.Equal("<b>x</b>", myText)

        myResult = ShowWith(Of WADdlgEditXML)(
            Sub(d)
                ' The sample button stays hidden when no sample text is passed.
                Assert.False(d.btnSample.Visible)
                d.txtXML.Text = "<c/>"
                d.btnCANCEL.PerformClick()
            End Sub, Function() WADdlgEditXML.EditXML(myText, Nothing))
        Assert.Equal(DialogResult.Cancel, myResult)
        ' Closing the window gives Cancel as well, and myText keeps the text from the first OK.
        myResult = ShowWith(Of WADdlgEditXML)(Sub(d) d.Close(), Function() WADdlgEditXML.EditXML(myText, Nothing))
        Assert.Equal(DialogResult.Cancel, myResult)
        Assert.Equal("<b>x</b>", myText)
    End Sub

    <Fact>
    Public Sub ABrokenTextShowsItsPositionAndValidatePutsTheCaretThere()
        Dim myText As String = "<a>" & vbLf & "<b></a>"
        ShowWith(Of WADdlgEditXML)(
            Sub(d)
                Assert.False(d.btnOK.Enabled)
                Assert.Contains("Pos:2/6", d.txtXMLErr.Text)
                d.btnVali.PerformClick()
                Assert.Equal(9, d.txtXML.SelectionStart)
                d.txtXML.SelectionStart = 5
                d.txtXML.SelectionLength = 0
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                    .Invoke(d.txtXML, {New KeyEventArgs(Keys.Right)})
                Assert.Equal("2/2", d.SBPnlPos.Text)
                d.btnCANCEL.PerformClick()
            End Sub, Function() WADdlgEditXML.EditXML(myText, Nothing))
    End Sub

    <Fact>
    Public Sub ASchemaMakesATextThatBreaksItInvalid()
        ShowWith(Of WADdlgEditXML)(
            Sub(d)
                Assert.True(d.IsValid())
                Assert.Equal("<a xmlns='urn:t'><b>1</b></a>", d.XML)
                ' This text parses, but "x" is not an xs:int, so only the schema check fails it.
                d.txtXML.Text = "<a xmlns='urn:t'><b>x</b></a>"
                Assert.False(d.btnOK.Enabled)
                Assert.False(d.ValidateXML())
                Assert.Null(d.XML)
                Assert.Contains("Validation error: ", d.txtXMLErr.Text)
                d.btnCANCEL.PerformClick()
            End Sub, Function() WADdlgEditXML.EditXML("<a xmlns='urn:t'><b>1</b></a>", Nothing, "urn:t", cSchema))
    End Sub

    <Fact>
    Public Sub EditXMLOfAnElementReplacesItsChildrenOnOK()
        Dim myDoc As New XmlDocument
        myDoc.LoadXml("<root><old/>text</root>")
        Dim myResult As DialogResult = ShowWith(Of WADdlgEditXML)(
            Sub(d)
                ' The box holds the element's children as XmlDocument writes them, with the space
                ' in "<old />".
                Assert.Equal("<old />text", d.TheText)
                d.TheText = "<new><c/></new>"
                d.btnOK.PerformClick()
            End Sub, Function() WADdlgEditXML.EditXML(myDoc.DocumentElement, Nothing, Nothing))

        Assert.Equal(DialogResult.OK, myResult)
        ' The root element stays, and only its children are swapped.
        Assert.Equal("<root><new><c /></new></root>", myDoc.OuterXml)
    End Sub

    <Fact>
    Public Sub WADTextReplacesEachNumberedPlaceholder()
        ' Each "&n" is replaced by the nth extra argument, as many times as it occurs.
        Assert.Equal("Press 'A' then 'B', not 'A'", WADR3Text.WADText("1", "Press '&1' then '&2', not '&1'", "A", "B"))
        Assert.Equal("plain", WADR3Text.WADText("1", "plain"))
    End Sub

    <Fact>
    Public Sub LinePositionsAndIndexesMeetAtLineStartsAndEnds()
        Dim myText As String = "ab" & vbCrLf & "cd"
        Dim myLine, myColumn As Integer
        Assert.Equal({0, 2, 4, 6}, {BExTextServices.CalcIndexFromLinePos(myText, 1, 1), BExTextServices.CalcIndexFromLinePos(myText, 1, 3),
                                    BExTextServices.CalcIndexFromLinePos(myText, 2, 1), BExTextServices.CalcIndexFromLinePos(myText, 2, 3)})
        Assert.True(BExTextServices.Index2LinePos(myText, 4, myLine, myColumn))
        Assert.Equal({1, 1}, {myLine, myColumn})
        Assert.True(BExTextServices.Index2LinePos(myText, 6, myLine, myColumn))
        Assert.Equal({1, 3}, {myLine, myColumn})
        Assert.True(BExTextServices.Index2LinePos(myText, 2, myLine, myColumn))
        Assert.Equal({0, 3}, {myLine, myColumn})
        ' Indexes past the end of the text or below 0 return False.
        Assert.False(BExTextServices.Index2LinePos(myText, 7, myLine, myColumn))
        Assert.False(BExTextServices.Index2LinePos(myText, -1, myLine, myColumn))
    End Sub

End Class
