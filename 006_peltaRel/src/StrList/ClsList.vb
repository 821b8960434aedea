Namespace StrList
    ''' <summary>
    ''' Settings of one list, stored as plain properties with no validation or defaults. Strings
    ''' start as Nothing, numbers as 0 and flags as False until a caller sets them.
    ''' </summary>
    Public Class ClsList
        'Numero della lista.
        Private iNumberList As Integer

        'Caption della lista.
        Private sCaption As String

        'Query sql utilizzata per generare la lista.
        Private sQuerySql As String

        'Where di Query SQL utilizzata per generare la lista.
        Private sWhereQuerySql As String

        'Campo da restituere.
        Private sReturnField As String

        'Indica i campi non visibili separati dal (;).
        Private sFieldsInvisible As String

        'Campo del Filtro.
        Private sFieldFilter As String

        'Consente di restituire informazioni facoltative.
        Private sOptionalReturnField As String

        'Consente di utilizzare un database alternativo.
        Private bUseAlternativeDatabase As Boolean

        '[PROPRIETA' STANDARD].
        'Consente di restituire l'ID della Finestra degli Layout (iLayoutID).
        Private iLayoutID As Integer

        'Consente di restituire l'ordinamento della Query SQL di selezione.
        Private sOrderBy As String

        'Consente di gestire le proprietà standard della lista.
        Private bIsStandard As Boolean

        'Consente di restituire i dati della Lista.
        Private oDataSetList As DataSet

        Public Property NumberList() As Integer
            Get
                Return iNumberList
            End Get
            Set(ByVal value As Integer)
                iNumberList = value
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return sCaption
            End Get
            Set(ByVal value As String)
                sCaption = value
            End Set
        End Property

        Public Property QuerySql() As String
            Get
                Return sQuerySql
            End Get
            Set(ByVal value As String)
                sQuerySql = value
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from QuerySql. This class never joins the WHERE text, the ORDER BY
        ''' text and the query together.
        ''' </summary>
        Public Property WhereQuerySql() As String
            Get
                Return sWhereQuerySql
            End Get
            Set(ByVal value As String)
                sWhereQuerySql = value
            End Set
        End Property

        Public Property ReturnField() As String
            Get
                Return sReturnField
            End Get
            Set(ByVal value As String)
                sReturnField = value
            End Set
        End Property

        ''' <summary>
        ''' Field names are kept as one string separated by ";". This class does not split or check
        ''' it.
        ''' </summary>
        Public Property FieldsInvisible() As String
            Get
                Return sFieldsInvisible
            End Get
            Set(ByVal value As String)
                sFieldsInvisible = value
            End Set
        End Property

        Public Property FieldFilter() As String
            Get
                Return sFieldFilter
            End Get
            Set(ByVal value As String)
                sFieldFilter = value
            End Set
        End Property

        Public Property OptionalReturnField() As String
            Get
                Return sOptionalReturnField
            End Get
            Set(ByVal value As String)
                sOptionalReturnField = value
            End Set
        End Property

        ''' <summary>
        ''' Stored only. This class does not open or choose any connection.
        ''' </summary>
        Public Property UseAlternativeDatabase() As Boolean
            Get
                Return bUseAlternativeDatabase
            End Get
            Set(ByVal value As Boolean)
                bUseAlternativeDatabase = value
            End Set
        End Property

        Public Property LayoutID() As Integer
            Get
                Return iLayoutID
            End Get
            Set(ByVal value As Integer)
                iLayoutID = value
            End Set
        End Property

        Public Property OrderBy() As String
            Get
                Return sOrderBy
            End Get
            Set(ByVal value As String)
                sOrderBy = value
            End Set
        End Property

        Public Property IsStandard() As Boolean
            Get
                Return bIsStandard
            End Get
            Set(ByVal value As Boolean)
                bIsStandard = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the reference, so changes the caller makes to that DataSet are seen
        ''' through this property.
        ''' </summary>
        Public Property DataSetList() As DataSet
            Get
                Return oDataSetList
            End Get
            Set(ByVal value As DataSet)
                oDataSetList = value
            End Set
        End Property

    End Class

End Namespace
