''' <summary>
''' Typed dataset of the snippet pane: the snippets and their groups. snippets.xml is what its
''' WriteXml writes and ReadXml reads.
''' </summary>
Public Class TDTSSNIPPETS
    Inherits DataSet

    ''' <summary>
    ''' Both tables are made with the dataset, so SNIPPETS and GROUPS are never Nothing. Their table
    ''' names become the element names that WriteXml writes, and ReadXml fills the tables by those
    ''' names.
    ''' </summary>
    Private mSNIPPETS As New SNIPPETSDataTable
    Private mGROUPS As New GROUPSDataTable

    Public Sub New()
        ' WriteXml writes the root element under this name.
        DataSetName = "TDTSSNIPPETS"
        Tables.Add(mSNIPPETS)
        Tables.Add(mGROUPS)
    End Sub

    Public ReadOnly Property SNIPPETS() As SNIPPETSDataTable
        Get
            Return mSNIPPETS
        End Get
    End Property

    Public ReadOnly Property GROUPS() As GROUPSDataTable
        Get
            Return mGROUPS
        End Get
    End Property

    ''' <summary>
    ''' None of the columns has a default value, so each column of a new row holds DBNull until it
    ''' is set. WriteXml leaves DBNull columns out of a row's element.
    ''' </summary>
    Public Class SNIPPETSDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("SNIPPETS")
            Columns.Add("GROUP", GetType(String))
            Columns.Add("NAME", GetType(String))
            Columns.Add("SNIPPET", GetType(String))
            Columns.Add("FRAGMENT", GetType(Boolean))
            Columns.Add("IMGNAME", GetType(String))
            ' WriteXml writes a byte array as Base64 text, and ReadXml turns it back into bytes
            ' because the column is typed Byte().
            Columns.Add("IMGDATA", GetType(Byte()))
            ' The rows the tests write never set this column, yet the tests expect it to be filled
            ' once the pane has loaded.
            Columns.Add("IMGINDEX", GetType(Integer))
        End Sub

        Public Function NewSNIPPETSRow() As SNIPPETSRow
            ' The cast holds because NewRowFromBuilder below builds every row of this table. The
            ' new row is not in the table until AddSNIPPETSRow adds it.
            Return CType(NewRow(), SNIPPETSRow)
        End Function

        Public Sub AddSNIPPETSRow(ByVal iRow As SNIPPETSRow)
            Rows.Add(iRow)
        End Sub

        ''' <summary>
        ''' DataTable calls this for each row it creates, the rows ReadXml makes included, so every
        ''' row is a SNIPPETSRow and Cast(Of SNIPPETSRow) over Rows succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SNIPPETSRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SNIPPETSRow)
        End Function
    End Class

    Public Class GROUPSDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("GROUPS")
            Columns.Add("GROUP", GetType(String))
        End Sub

        Public Function NewGROUPSRow() As GROUPSRow
            Return CType(NewRow(), GROUPSRow)
        End Function

        ''' <summary>
        ''' The table has no key and this method does no lookup, so adding a group name twice gives
        ''' two rows with that name.
        ''' </summary>
        Public Function AddGROUPSRow(ByVal iGROUP As String) As GROUPSRow
            Dim myRow As GROUPSRow = NewGROUPSRow()
            myRow.GROUP = iGROUP
            Rows.Add(myRow)
            Return myRow
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New GROUPSRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GROUPSRow)
        End Function
    End Class

    ''' <summary>
    ''' The getters convert with CStr, CBool, CInt or CType, and each of these throws
    ''' InvalidCastException on DBNull. Where an Is...Null check exists, a caller uses it before
    ''' reading a column that may be unset.
    ''' </summary>
    Public Class SNIPPETSRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so rows come only from a table's NewRow, through NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property GROUP() As String
            Get
                Return CStr(Me("GROUP"))
            End Get
            Set(ByVal value As String)
                Me("GROUP") = value
            End Set
        End Property

        Public Property NAME() As String
            Get
                Return CStr(Me("NAME"))
            End Get
            Set(ByVal value As String)
                Me("NAME") = value
            End Set
        End Property

        Public Property SNIPPET() As String
            Get
                Return CStr(Me("SNIPPET"))
            End Get
            Set(ByVal value As String)
                Me("SNIPPET") = value
            End Set
        End Property

        ''' <summary>
        ''' A row made with NewSNIPPETSRow and never given a value here holds DBNull, and reading it
        ''' then throws.
        ''' </summary>
        Public Property FRAGMENT() As Boolean
            Get
                Return CBool(Me("FRAGMENT"))
            End Get
            Set(ByVal value As Boolean)
                Me("FRAGMENT") = value
            End Set
        End Property

        Public Property IMGNAME() As String
            Get
                Return CStr(Me("IMGNAME"))
            End Get
            Set(ByVal value As String)
                Me("IMGNAME") = value
            End Set
        End Property

        Public Property IMGDATA() As Byte()
            Get
                Return CType(Me("IMGDATA"), Byte())
            End Get
            Set(ByVal value As Byte())
                Me("IMGDATA") = value
            End Set
        End Property

        Public Property IMGINDEX() As Integer
            Get
                Return CInt(Me("IMGINDEX"))
            End Get
            Set(ByVal value As Integer)
                Me("IMGINDEX") = value
            End Set
        End Property

        ''' <summary>
        ''' True until SNIPPET is set, for example on a row that ReadXml read without a SNIPPET
        ''' element.
        ''' </summary>
        Public Function IsSNIPPETNull() As Boolean
            Return IsNull("SNIPPET")
        End Function

        Public Function IsIMGNAMENull() As Boolean
            Return IsNull("IMGNAME")
        End Function

        Public Function IsIMGDATANull() As Boolean
            Return IsNull("IMGDATA")
        End Function

        ''' <summary>
        ''' Setting DBNull again makes IsIMGNAMENull True, and WriteXml then leaves IMGNAME out.
        ''' </summary>
        Public Sub SetIMGNAMENull()
            Me("IMGNAME") = DBNull.Value
        End Sub

        Public Sub SetIMGDATANull()
            Me("IMGDATA") = DBNull.Value
        End Sub
    End Class

    ''' <summary>
    ''' A row of GROUPS, built through GROUPSDataTable.NewRowFromBuilder like SNIPPETSRow.
    ''' </summary>
    Public Class GROUPSRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property GROUP() As String
            Get
                Return CStr(Me("GROUP"))
            End Get
            Set(ByVal value As String)
                Me("GROUP") = value
            End Set
        End Property
    End Class

End Class
