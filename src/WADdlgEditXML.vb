' Hosts a modal editor in which an XML fragment is typed, checked and handed back. Every text
' change and the Validate button run a two-stage check: XmlDocument.LoadXml tests well-formedness,
' and when schema text is supplied, an XmlValidatingReader checks the text against it, with
' MyXMLResolver serving that schema text for the namespace URI. The result decides whether OK is
' enabled, the status bar warning and the error text box, and the first error position found is
' used to select the faulty spot. The shared EditXML functions create the dialog and set
' namespace, schema text and sample before it is shown, since Load reads the sample. They write
' the text back only when the dialog closes with OK.
#Region "Imports"
Imports com.sap.bi.et.common
Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.common.BExXMLServices
Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.wad.wadconst
Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Xml.Schema
Imports System.Text.RegularExpressions
Imports System.IO
#End Region

Public Class WADdlgEditXML
    Inherits com.sap.bi.et.wad.ui.Forms.Form

#Region "CTOR"

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Erforderlich für den Windows Form-Designer

    Private components As System.ComponentModel.IContainer

#End Region

#Region "Buttons OK/Cancel und Open/Save"

    ''' <summary>
    ''' btnOK is enabled only by txtXML_TextChanged after a passing check, so OK can be pressed only
    ''' while the text last passed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Hide()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCANCEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        Me.Hide()
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "Local Properties + Vars"

    Private mcmbGROUPINITIALTEXT As String = ""
    Private mtxtNAMEINITIALTEXT As String = ""

    Private mtxtSNIPPETINITIALTEXT As String = ""
    Private mSnippetTextSetByMe As Boolean = False

    Private mErrPos, mErrLine, mLineErrPos As Integer
    Private mTested As Boolean = False
    Private mValid As Boolean = False

#End Region

#Region "Form Handling"

    ''' <summary>
    ''' Closing through the title bar leaves DialogResult at None; mapping it to Cancel makes
    ''' callers, which act only on OK, discard the edit.
    ''' </summary>
    Private Sub WADdlgEditXML_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If DialogResult = DialogResult.None Then DialogResult = DialogResult.Cancel

    End Sub

    Private Sub WADdlgEditXML_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The flag keeps the placeholder assignment below from running validation through
        ' TextChanged.
        mSnippetTextSetByMe = True

        If txtXML.Text = String.Empty Then
            txtXML.Text = WADR3Text.WADText("734", "Copy or enter your xml-fragement here ...")
        End If

        ' Visibility depends on mSampleXML, so SampleXML has to be set before the form loads, as
        ' EditXML does.
        btnSample.Visible = mSampleXML <> String.Empty
        btnSample.Text = WADR3Text.WADText("733", "Sample XML")
        ToolTip1.SetToolTip(btnSample, WADR3Text.WADText("731", "Copies a valid sample XML fragment into the text field"))

        mtxtSNIPPETINITIALTEXT = ""
        mSnippetTextSetByMe = False
        ' With the flag cleared, a direct call runs the normal check once, so OK and the status
        ' bar match the initial text before any edit.
        txtXML_TextChanged(Nothing, Nothing)
        ToolTip1.SetToolTip(txtXML, WADR3Text.WADText("732", "Enter a valid XML-fragment into this textfield"))

        btnCANCEL.Text = WADR3Text.cCANCEL
        btnOK.Text = WADR3Text.cOK
        btnVali.Text = WADR3Text.WADText("478", "Validate")
        txtTopName.Text = WADR3Text.WADText("913", "Edit XML Attribute")
        txtTopDescription.Text = WADR3Text.WADText("912", "Edit the XML Attribute. Press '&1' to validate it.", btnVali.Text)
        Me.Text = WADR3Text.WADText("914", "XML Editor")
    End Sub

    Private Sub WADdlgEditXML_Visible(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

#End Region

#Region "DATA ACCESS Preperation + Validation"


    ''' <summary>
    ''' Default namespace, used both as the resolver key and as the namespace the schema is
    ''' registered under; EditXML overwrites it with its iNSP argument, Nothing included.
    ''' </summary>
    Dim mNSP As String = "http://xml.wad.example/2005/01/bi/wad/dialogpath"
    Dim mXSD As String = ""
    ''' <summary>
    ''' Holds the schema text itself, not a path, because StringStream turns it straight into a
    ''' stream; empty text or text shorter than five characters skips schema validation.
    ''' </summary>
    Dim mXSDSource As String = String.Empty
    ''' <summary>
    ''' Non-empty sample text makes btnSample visible.
    ''' </summary>
    Dim mSampleXML As String = String.Empty
    Dim mNSPPrefix As String
    Public WithEvents XmlDoc As XmlDocument
    ''' <summary>
    ''' Gives raw access to the text box without any check; setting it fires TextChanged, which
    ''' validates. EditXML reads this after OK, so it returns whatever the box held when OK was
    ''' pressed.
    ''' </summary>
    Public Property TheText As String
        Get
            Return Me.txtXML.Text
        End Get
        Set(value As String)
            Me.txtXML.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on every edit unless mSnippetTextSetByMe marks a change made by this code. If an
    ''' initial snippet text is recorded and found in the edit, it is cut out once, with the flag
    ''' suppressing the nested TextChanged, and then forgotten. The text is then validated: a pass
    ''' enables OK and clears the warning; a failure disables OK and shows the warning.
    ''' </summary>
    Private Sub txtXML_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXML.TextChanged
        If Not mSnippetTextSetByMe AndAlso txtXML.Text <> mtxtSNIPPETINITIALTEXT Then
            Dim xText As String = txtXML.Text
            Dim xPos As Integer
            If mtxtSNIPPETINITIALTEXT <> String.Empty Then
                xPos = xText.IndexOf(mtxtSNIPPETINITIALTEXT)
                If xPos > -1 Then
                    mSnippetTextSetByMe = True
                    txtXML.Text = xText.Remove(xPos, mtxtSNIPPETINITIALTEXT.Length)
                    mtxtSNIPPETINITIALTEXT = String.Empty
                    mSnippetTextSetByMe = False
                End If
            End If
            Dim xToolTip As String = ""
            If ValidateXML() Then
                btnOK.Enabled = True
                SBPnlWarn.Text = ""
                ToolTip1.SetToolTip(StatusBar1, "")
            Else
                btnOK.Enabled = False
                SBPnlWarn.Text = BExTextPool.BWTextReport("WADREP", "008", "Not a valid XML Fragment")
                ToolTip1.SetToolTip(StatusBar1, xToolTip)
            End If
        End If
    End Sub

    ' Begin Public Interface - XML Access - End Public Inteface - XML Access

    Public Property XML As String
        Get
            ' Returns Nothing unless the text passes. When a check has already run, its cached
            ' result is used; otherwise IsValid runs one now.
            If mTested And Not mValid Then
                Return Nothing
            ElseIf (mTested And mValid) OrElse Me.IsValid Then
                Return Me.txtXML.Text
            Else
                Return Nothing
            End If

        End Get
        Set(ByVal value As String)
            ' Assigning Text fires TextChanged, which validates and sets mTested; the flags are
            ' reset afterwards so the next read validates again.
            Me.txtXML.Text = value
            mTested = False
            mValid = False
            txtXMLErr.Text = ""
        End Set
    End Property

    Public Property NSP As String
        Get
            Return mNSP
        End Get
        Set(ByVal value As String)
            mNSP = value
        End Set
    End Property
    Private Property XSD As String
        Get
            Return mXSD
        End Get
        Set(ByVal value As String)
            mXSD = value
        End Set
    End Property

    Friend Property XSDSource() As String
        Get
            Return Me.mXSDSource
        End Get
        Set(ByVal value As String)
            Me.mXSDSource = value
        End Set
    End Property

    Friend Property SampleXML() As String
        Get
            Return Me.mSampleXML
        End Get
        Set(ByVal value As String)

            Me.mSampleXML = value
            If value <> String.Empty Then
                Me.btnSample.Visible = True
            Else
                Me.btnSample.Visible = False

            End If
        End Set
    End Property

    Friend Property NSPPrefix() As String
        Get
            Return Me.mNSPPrefix
        End Get
        Set(ByVal value As String)
            Me.mNSPPrefix = value
        End Set
    End Property

    ''' <summary>
    ''' Always validates anew instead of using the cached mValid.
    ''' </summary>
    Public Function IsValid() As Boolean
        Return ValidateXML()
    End Function

    ''' <summary>
    ''' Carries the outcome of one check. eLinePosition -1 together with the message "No Error"
    ''' means no position was found; positions come from an XmlException or from a "(line, col)"
    ''' pair in a validation message.
    ''' </summary>
    Public Class BExXMLValidateResult
        Public eLineNumber As Integer
        Public eLinePosition As Integer
        Public Message As String
    End Class

    ''' <summary>
    ''' Validates the box text and copies the message and position into the error box and into the
    ''' fields PositionOnErr reads.
    ''' </summary>
    Public Function ValidateXML() As Boolean
        Dim iErrRes As BExXMLValidateResult
        mValid = ValidateXML(txtXML.Text, mNSP, mXSDSource, iErrRes)
        txtXMLErr.Text = iErrRes.Message
        mLineErrPos = iErrRes.eLinePosition
        mErrLine = iErrRes.eLineNumber
        mTested = True
        Return mValid

    End Function

    ''' <summary>
    ''' Encodes a string as UTF-8 into a memory stream and rewinds it, so a reader starts at the
    ''' first byte. The capacity is only a starting size, and the stream grows if needed. The writer
    ''' is flushed but not closed, because closing a StreamWriter closes the stream it wraps.
    ''' </summary>
    Private Shared Function StringStream(ByVal iString As String) As IO.Stream
        ' Three times the length is a fare guess for the byte length - this may be changed 
        Dim eStream As New IO.MemoryStream(iString.Length * 3)
        Dim proxyStream As New IO.StreamWriter(eStream, System.Text.Encoding.UTF8)
        proxyStream.Write(iString)
        proxyStream.Flush()
        eStream.Seek(0, IO.SeekOrigin.Begin)
        Return eStream
    End Function

    Private Function ValidateXML( _
        ByVal iPotentialXML As String, _
        ByVal iNamespace As String, _
        ByVal iXSDSource As String, _
        ByRef eResult As BExXMLValidateResult) As Boolean


        ' Create the XmlDocument.
        Dim doc As New XmlDocument
        Dim myRes As BExXMLValidateResult = New BExXMLValidateResult
        eResult = myRes
        With myRes
            .eLinePosition = -1
            .Message = "No Error"
        End With
        ' Well-formedness comes first: on an XmlException the message and its line/position are
        ' returned, and the schema is never consulted.
        Try
            ' Load the XML
            doc.LoadXml(iPotentialXML)
        Catch ex As XmlException
            myRes.Message = "Message:" & ex.Message & vbCrLf &
                "Source: " & ex.Source & vbCrLf &
                "Pos:" & ex.LineNumber.ToString & "/" & ex.LinePosition.ToString & vbCrLf
            myRes.eLinePosition = ex.LinePosition
            myRes.eLineNumber = ex.LineNumber
            Return False
        End Try

        ' With no usable schema text, well-formed text counts as valid. VB treats Nothing as equal
        ' to String.Empty, so a Nothing source takes this path too, and OrElse keeps Length from
        ' being read on it.
        If iXSDSource = String.Empty OrElse iXSDSource.Length < 5 Then
            Return True
        End If

        ' Assign XSD mappings
        Dim NamespaceMap As Collections.Hashtable = New Collections.Hashtable()
        ' The schema text is keyed by namespace so MyXMLResolver can hand it out when the reader
        ' requests that URI; Hashtable.Add throws on a Nothing key, so a schema needs a namespace.
        NamespaceMap.Add(iNamespace, iXSDSource)

        Dim xmlFragmentString As IO.Stream = StringStream(iPotentialXML)
        ' A new stream and reader are built on each call, so handlers and schemas never pile up
        ' across validations.
        Dim fragmentReader As XmlValidatingReader = _
            New XmlValidatingReader(xmlFragmentString, _
                                    XmlNodeType.Document, _
                                    New XmlParserContext(Nothing, Nothing, Nothing, XmlSpace.Preserve))

        fragmentReader.ValidationType = ValidationType.Schema
        fragmentReader.XmlResolver = New MyXMLResolver(NamespaceMap)

        ' iXSDSource holds the schema information 
        Dim schema As XmlSchema = New XmlSchema
        Dim s As IO.Stream = Nothing

        Try
            ' read the schema information 
            s = StringStream(iXSDSource)
            schema = XmlSchema.Read(s, Nothing)
        Catch excorexc As Exception
            Log.Trace.Exception(excorexc, Nothing)
            s.Close()
        Finally
            If s IsNot Nothing Then
                s.Close()
            End If
        End Try


        ' Registers the schema under the namespace. If that fails, the message is shown and the
        ' read below runs without that schema.
        Try
            ' Create a XmlTextReader from the above created StringReader 
            Dim Fragment As XmlTextReader = New XmlTextReader(StringStream(iXSDSource))

            ' add schema information to the xml reader 
            fragmentReader.Schemas.Add(iNamespace, Fragment)
            Fragment.Close()
        Catch excorex As Exception
            Message.MsgBox(excorex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try

        ' The error and warning counts and the error position start again for each validation.
        ' ValidationEvent appends its lines to the "No Error" placeholder, and they become the
        ' result's message; the position ExtractErr finds becomes the result's position.
        mErrCount = 0
        mWarnCount = 0
        mLineErrPos = -1
        txtXMLErr.Text = myRes.Message
        ' Implement the ValidationEventHandler 
        Try

            ' While the loop reads to the end, every problem the reader reports goes to
            ' ValidationEvent. Only errors, not warnings, make the result False.
            Dim eveHan As New System.Xml.Schema.ValidationEventHandler(AddressOf ValidationEvent)
            AddHandler fragmentReader.ValidationEventHandler, eveHan

            ' Validate the XmlTextReader 
            While fragmentReader.Read()
            End While
            xmlFragmentString.Close()
            myRes.Message = txtXMLErr.Text
            myRes.eLinePosition = mLineErrPos
            myRes.eLineNumber = mErrLine
            Return mErrCount = 0

        Catch exor As XmlException
            ' Catch any Exception and show the error Message 
            Console.WriteLine("XmlException: {0} ", exor.ToString())
            ' A reader exception replaces any messages collected so far with the exception's text
            ' and position.
            myRes.Message = "Message:" & exor.Message & vbCrLf &
                "Source: " & exor.Source & vbCrLf &
                "Pos:" & exor.LineNumber.ToString & "/" & exor.LinePosition.ToString & vbCrLf
            myRes.eLinePosition = exor.LinePosition
            myRes.eLineNumber = exor.LineNumber
            xmlFragmentString.Close()
            Return False

        Catch exor As Exception
            ' Catch any Exception and show the error Message 
            Console.WriteLine("Exception: {0} ", exor.ToString())
            ' Any other exception records its message without a position, so eLinePosition stays
            ' -1, and jumps to close both readers. The function then returns its default, False.
            myRes.Message = "Message:" & exor.Message & vbCrLf &
                "Source: " & exor.Source & vbCrLf
            GoTo either
        End Try

        Exit Function
either:
        fragmentReader.Close()
        xmlFragmentString.Close()


    End Function

    ''' <summary>
    ''' Keeps only the first "(line, col)" pair of a validation, because mLineErrPos is reset to -1
    ''' before reading. For example, a message ending "(3, 15)." sets mErrLine to 3 and mLineErrPos
    ''' to 15.
    ''' </summary>
    Private Sub ExtractErr(ByVal iStr As String)
        If mLineErrPos < 0 Then
            Dim xRE As Match = Regex.Match(iStr, "\((\d+)\s*,\s*(\d+)\)")
            If xRE.Success Then
                mLineErrPos = Integer.Parse(xRE.Groups(2).Value)
                mErrLine = Integer.Parse(xRE.Groups(1).Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects three characters at the first error position, with HideSelection off so the
    ''' highlight stays visible. It does nothing when no position was found.
    ''' </summary>
    Private Sub PositionOnErr()
        If mLineErrPos >= 0 Then
            txtXML.HideSelection = False
            txtXML.Focus()
            Dim xPos As Integer = BExTextServices.CalcIndexFromLinePos(txtXML.Text, mErrLine, mLineErrPos)
            txtXML.SelectionStart = xPos
            txtXML.SelectionLength = 3
        End If
    End Sub
    ' End Public Data Access - Start Privates

    Private mErrCount, mWarnCount As Integer
    ''' <summary>
    ''' Collects up to ten errors. Warnings, also capped at ten, are listed with the same prefix but
    ''' do not raise mErrCount, so they never fail the check. Once ten errors are counted, all
    ''' further events, warnings included, are dropped. The first event removes the "No Error"
    ''' placeholder.
    ''' </summary>
    Public Sub ValidationEvent(ByVal errorid As Object, ByVal args As System.Xml.Schema.ValidationEventArgs)

        If mErrCount < 10 Then
            If txtXMLErr.Text = "No Error" Then txtXMLErr.Text = ""
            If args.Severity = XmlSeverityType.Warning Then
                If mWarnCount < 10 Then
                    Console.Write(vbTab & "Validation error: " & args.Message)
                    txtXMLErr.Text &= "Validation error: " & args.Message & vbCrLf
                    mWarnCount += 1
                    ExtractErr(args.Message)
                End If
            Else
                Console.Write(vbTab & "Validation error: " & args.Message)
                txtXMLErr.Text &= "Validation error: " & args.Message & vbCrLf
                mErrCount += 1
                ExtractErr(args.Message)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the caret as line/column in the status bar, adding one to the line from Index2LinePos.
    ''' The same update runs on KeyPress, KeyDown and MouseDown.
    ''' </summary>
    Private Sub txtXML_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXML.KeyPress
        Dim xCol, xLine As Integer
        If BExTextServices.Index2LinePos(txtXML.Text, txtXML.SelectionStart, xLine, xCol) Then
            xLine += 1
            SBPnlPos.Text = xLine.ToString & "/" & xCol.ToString
        End If
    End Sub
    Private Sub txtXML_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtXML.KeyDown
        Dim xCol, xLine As Integer
        If BExTextServices.Index2LinePos(txtXML.Text, txtXML.SelectionStart, xLine, xCol) Then
            xLine += 1
            SBPnlPos.Text = xLine.ToString & "/" & xCol.ToString
        End If
    End Sub
    Private Sub txtXML_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtXML.MouseDown
        Dim xCol, xLine As Integer
        If BExTextServices.Index2LinePos(txtXML.Text, txtXML.SelectionStart, xLine, xCol) Then
            xLine += 1
            SBPnlPos.Text = xLine.ToString & "/" & xCol.ToString
        End If
    End Sub

    ''' <summary>
    ''' ValidateXML overwrites "Validating ..." with the result message, and PositionOnErr then
    ''' jumps to the first error.
    ''' </summary>
    Private Sub btnVali_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVali.Click
        txtXMLErr.Text = "Validating ..."
        ValidateXML()
        PositionOnErr()
    End Sub

#End Region

#Region "Access for XML without using Properties + Vars"

    Public Shared Function EditXML(ByRef iStr As String, xx As String, Optional ByVal iNSP As String = Nothing, Optional ByVal iXSDSource As String = Nothing,
                                   Optional ByVal iNSPPrefix As String = Nothing, Optional iSampleXML As String = Nothing) As DialogResult
        ' On OK the ByRef argument receives the box text; on any other result it stays unchanged.
        ' Passing Nothing for iNSP replaces the default namespace with Nothing.
        Dim myChanger As New WADdlgEditXML()
        myChanger.TheText = iStr
        myChanger.NSP = iNSP
        myChanger.XSDSource = iXSDSource
        myChanger.NSPPrefix = iNSPPrefix
        myChanger.SampleXML = iSampleXML
        Dim Res As DialogResult = WADDialogStarter.ShowDialog(myChanger, Nothing, Nothing, Nothing)
        If Res = DialogResult.OK Then iStr = myChanger.TheText
        Return Res
    End Function

    ''' <summary>
    ''' Die Methode ermöglicht es den Inhalt eines Xml-Knotens über eine GUI zu editieren. Es wird ein Pop-Up angezeigt, in
    '''  dem die Daten angezeigt und editiert werden. Nach OK wird der Knoten mit den editierten innerXML ersetzt.
    ''' </summary>
    ''' <param name="xx">Depriciated</param>
    ''' <param name="iNSPPrefix">Depriciated</param>
    Public Shared Function EditXML(ByVal iNode As System.Xml.XmlElement, iParentForm As Form, xx As String, Optional ByVal iNSP As String = Nothing,
                                   Optional ByVal iXSDSource As String = Nothing, Optional ByVal iNSPPrefix As String = Nothing, Optional iSampleXML As String = Nothing) As DialogResult
        ' Edits the node's current InnerXml. On OK its children are removed and only the root
        ' element of the reloaded text is imported as first child, so the edited text needs a
        ' single root element.
        Dim myChanger As New WADdlgEditXML
        myChanger.TheText = iNode.InnerXml
        myChanger.NSP = iNSP
        myChanger.XSDSource = iXSDSource
        myChanger.NSPPrefix = iNSPPrefix
        myChanger.SampleXML = iSampleXML
        Dim Res As DialogResult = WADDialogStarter.ShowDialog(myChanger, Nothing, Nothing, Nothing)
        If Res = DialogResult.OK Then
            Dim xText As String = myChanger.TheText
            Dim xXmlDoc As New BExXMLDoc
            xXmlDoc.LoadXml(xText)
            BExXMLShared.removeAllChildren(iNode)
            BExXMLShared.importAsFirstChild(iNode, xXmlDoc.DocumentElement)
        End If
        Return Res

    End Function
#End Region

    Private Sub btnSample_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSample.Click
        Log.Debug.Assert(mSampleXML <> String.Empty, "No information provided", "")
        ' The sample replaces the text, and TextChanged then validates it like a typed edit.
        Me.txtXML.Text = mSampleXML
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
    ''' <summary>
    ''' Resolves a URI found in the map to a stream of the mapped schema text. Any other URI is
    ''' returned as it is.
    ''' </summary>
    Public Class MyXMLResolver
        Inherits XmlResolver
        ''' <summary>
        ''' Maps namespace URI strings to schema text.
        ''' </summary>
        Private mMap As Collections.Hashtable
        Friend Sub New(ByVal iMAP As Collections.Hashtable)
            mMap = iMAP
        End Sub
        ''' <summary>
        ''' Credentials are ignored, since mapped entities come from memory.
        ''' </summary>
        Public Overrides WriteOnly Property Credentials As Net.ICredentials
            Set(ByVal value As Net.ICredentials)
            End Set
        End Property

        Public Overrides Function GetEntity(ByVal absoluteUri As Uri, ByVal role As String, ByVal ofObjectToReturn As Type) As Object
            ' The lookup key is absoluteUri.ToString, so a map key matches only in the Uri's
            ' normalized form, where scheme and host are lowercased; the all-lowercase default
            ' namespace stays unchanged. Each hit returns a new stream, so every request reads
            ' from the start.
            If mMap.ContainsKey(absoluteUri.ToString) Then
                Return StringStream(CStr(mMap(absoluteUri.ToString)))
            Else
                Return absoluteUri
            End If
        End Function

    End Class

End Class
