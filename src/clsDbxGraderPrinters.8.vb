' Defines a typed data row for a grader-printers table and an event-args type for its row changes.
' Each row property reads or writes its column through the column objects exposed by
' m_dtxGraderPrinters. Getters cast the stored object straight to the property's type, so reading
' a DBNull throws InvalidCastException. The two LotNo properties are the exception: they wrap that
' failure in a StrongTypingException and come with Is...Null and Set...Null methods to test for or
' store DBNull. The event-args class pairs a row with the DataRowAction that happened to it.
Partial Friend NotInheritable Class clsDbxGraderPrinters

    Partial Friend Class clsDrxGraderPrinters
        Inherits DataRow

        ''' <summary>
        ''' There is no null helper for this column, so a DBNull value here surfaces as an unwrapped
        ''' InvalidCastException from the cast.
        ''' </summary>
        Public Property LeftBayVendorID() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.LeftBayVendorIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.LeftBayVendorIDColumn) = value
            End Set
        End Property

        Public Property LeftBayLotNo() As String
            Get
                ' A DBNull cannot be cast to String, so the cast failure is caught and rethrown as
                ' a StrongTypingException that keeps the original as its inner exception; callers
                ' avoid it by checking IsLeftBayLotNoNull first.
                Try
                    Return CType(Me(Me.m_dtxGraderPrinters.LeftBayLotNoColumn), String)
                Catch e1 As InvalidCastException
                    Throw New StrongTypingException("The value for column 'LeftBayLotNo' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.LeftBayLotNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True exactly in the case where the LeftBayLotNo getter would throw.
        ''' </summary>
        Public Function IsLeftBayLotNoNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPrinters.LeftBayLotNoColumn)
        End Function

        ''' <summary>
        ''' Stores System.Convert.DBNull rather than Nothing, which marks the column as null in the
        ''' DataRow sense, so IsLeftBayLotNoNull returns True afterwards.
        ''' </summary>
        Public Sub SetLeftBayLotNoNull()
            Me(Me.m_dtxGraderPrinters.LeftBayLotNoColumn) = System.Convert.DBNull
        End Sub

        Public Property LeftBayLabelName() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.LeftBayLabelNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.LeftBayLabelNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CType unboxes the stored value as an Integer, so a DBNull in this column fails with
        ''' InvalidCastException.
        ''' </summary>
        Public Property RightBayNo() As Integer
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayNoColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxGraderPrinters.RightBayNoColumn) = value
            End Set
        End Property

        Public Property RightBayProductCode() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayProductCodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayProductCodeColumn) = value
            End Set
        End Property

        Public Property RightBayFieldID() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayFieldIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayFieldIDColumn) = value
            End Set
        End Property

        Public Property RightBayGrowerID() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayGrowerIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayGrowerIDColumn) = value
            End Set
        End Property

        Public Property RightBayVendorID() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayVendorIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayVendorIDColumn) = value
            End Set
        End Property

        Public Property RightBayLotNo() As String
            Get
                ' Works the same way as LeftBayLotNo: a DBNull read is turned into a
                ' StrongTypingException for this column.
                Try
                    Return CType(Me(Me.m_dtxGraderPrinters.RightBayLotNoColumn), String)
                Catch e1 As InvalidCastException
                    Throw New StrongTypingException("The value for column 'RightBayLotNo' in table 'dtDataTable' is DBNull.", e1)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayLotNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading RightBayLotNo to avoid the exception its getter raises on
        ''' DBNull.
        ''' </summary>
        Public Function IsRightBayLotNoNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPrinters.RightBayLotNoColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull into the column, after which IsRightBayLotNoNull reports True.
        ''' </summary>
        Public Sub SetRightBayLotNoNull()
            Me(Me.m_dtxGraderPrinters.RightBayLotNoColumn) = System.Convert.DBNull
        End Sub

        Public Property RightBayLabelName() As String
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.RightBayLabelNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.RightBayLabelNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean has no null form here, so a DBNull in this column makes the cast throw rather
        ''' than return False.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return CType(Me(Me.m_dtxGraderPrinters.IsActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxGraderPrinters.IsActiveColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the typed row and the DataRowAction for a single row change. Both are set once in the
    ''' constructor and exposed only through read-only properties.
    ''' </summary>
    Friend Class clsDtxGraderPrintersRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrxGraderPrinters

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrxGraderPrinters, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxGraderPrinters
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
