' Part of the typed in-memory table for job records, named "iJob" by default. The parameterless
' constructor builds the schema through InitClass inside a BeginInit/EndInit pair. The second
' constructor instead takes its name and settings from an existing table, which must belong to a
' DataSet. Each Column property returns the DataColumn held in its matching m_dc field, so code
' that indexes rows by column object goes through these properties rather than by name.
Partial Friend NotInheritable Class clsDbiJob

    Partial Friend Class clsDtiJob

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJob"
            ' InitClass runs between the ISupportInitialize calls BeginInit and EndInit, which
            ' DataTable implements, so the table is marked as initializing while its schema is
            ' built.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings only, not columns or rows. table.DataSet is read without a
        ''' check, so a source table that is not in a DataSet throws NullReferenceException here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source overrides its
            ' DataSet's value. A setting left unset follows whichever DataSet this table later
            ' joins, so a value the source merely inherited is not fixed here.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Cultures are compared by their ToString names. For example, "en-US" against "fr-FR"
            ' copies the source Locale, while two equal names copy nothing.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are not compared with any DataSet value, so they are
            ' always copied.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns whatever the field holds, which is Nothing until something has assigned it.
        ''' </summary>
        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property JobDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobDescription
            End Get
        End Property

        Public ReadOnly Property JobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobNo
            End Get
        End Property

        Public ReadOnly Property JobStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobStartDate
            End Get
        End Property

        Public ReadOnly Property JobFinishDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobFinishDate
            End Get
        End Property

        Public ReadOnly Property JobIsInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsInactive
            End Get
        End Property

        Public ReadOnly Property JobPercentageCompleteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobPercentageComplete
            End Get
        End Property

        Public ReadOnly Property JobIsCompleteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsComplete
            End Get
        End Property

        Public ReadOnly Property iEmployeeContactContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciEmployeeContactContactID
            End Get
        End Property

        Public ReadOnly Property JobContactColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContact
            End Get
        End Property

        Public ReadOnly Property JobSiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobSite
            End Get
        End Property

        Public ReadOnly Property JobLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobLocation
            End Get
        End Property

        Public ReadOnly Property JobCustomerNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobCustomerName
            End Get
        End Property

        Public ReadOnly Property JobIsSentToMYOBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsSentToMYOB
            End Get
        End Property

        Public ReadOnly Property JobSentToMYOBDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobSentToMYOBDate
            End Get
        End Property

        Public ReadOnly Property JobAdditionalNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobAdditionalNote
            End Get
        End Property

        Public ReadOnly Property JobIsProgressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsProgress
            End Get
        End Property

        Public ReadOnly Property JobIsPendingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsPending
            End Get
        End Property

        Public ReadOnly Property JobIsSignOffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobIsSignOff
            End Get
        End Property

        Public ReadOnly Property JobOrderNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobOrderNumber
            End Get
        End Property

        Public ReadOnly Property JobQuotedPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobQuotedPrice
            End Get
        End Property

        ''' <summary>
        ''' Declared with the iJobRowChangeEventHandler delegate type, so handlers attached with
        ''' AddHandler must match that signature.
        ''' </summary>
        Public Event iJobRowChanging As iJobRowChangeEventHandler

    End Class

End Class
