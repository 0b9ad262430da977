' Stand-in for System.Data.OleDb.OleDbParameter and OleDbParameterCollection. Parameters are
' positional, as in OLE DB: the n-th parameter fills the n-th "?" of the SQL, whatever its name.
Imports System.Collections
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private mType As OleDbType = OleDbType.VarWChar
        Private mTypeSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
            ParameterName = name
            OleDbType = dataType
            Me.Size = size
            Me.SourceColumn = sourceColumn
        End Sub

        ''' <summary>
        ''' Until set this reads VarWChar whatever Value holds, while the framework's OleDbParameter
        ''' infers the type from Value, an Integer giving OleDbType.Integer.
        ''' </summary>
        Public Property OleDbType As OleDbType
            Get
                Return mType
            End Get
            Set(ByVal value As OleDbType)
                mType = value
                mTypeSet = True
            End Set
        End Property

        Public Overrides Property DbType As DbType
            Get
                Select Case mType
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.TinyInt : Return DbType.Byte
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal : Return DbType.Decimal
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.DBDate : Return DbType.Date
                    Case OleDbType.VarChar : Return DbType.AnsiString
                    ' Any other OleDbType, Double or DBTimeStamp for one, reads back as
                    ' DbType.String here, where the framework reports the matching DbType.
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                Select Case value
                    Case DbType.Int32 : OleDbType = OleDbType.Integer
                    Case DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case DbType.Byte : OleDbType = OleDbType.TinyInt
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Decimal : OleDbType = OleDbType.Decimal
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Date : OleDbType = OleDbType.DBDate
                    Case DbType.AnsiString : OleDbType = OleDbType.VarChar
                    ' Any other DbType, such as Double, DateTime or Guid, becomes VarWChar, so
                    ' ProviderValue then sends the value as text; the framework maps these to
                    ' Double, DBTimeStamp and Guid.
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            mType = OleDbType.VarWChar
            mTypeSet = False
        End Sub

        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        ' The value as the provider would send it for its OleDbType: DBDate keeps the date only,
        ' text is cut to Size characters; without a set type the value goes as it is.
        Friend Function ProviderValue() As Object
            Dim v As Object = Value
            If v Is Nothing OrElse Convert.IsDBNull(v) Then Return DBNull.Value
            If Not mTypeSet Then Return v
            Select Case mType
                Case OleDbType.Integer : Return Convert.ToInt32(v)
                Case OleDbType.BigInt : Return Convert.ToInt64(v)
                Case OleDbType.TinyInt : Return Convert.ToByte(v)
                Case OleDbType.Currency, OleDbType.Decimal : Return Convert.ToDecimal(v)
                Case OleDbType.Boolean : Return Convert.ToBoolean(v)
                Case OleDbType.DBDate : Return Convert.ToDateTime(v).Date
                Case Else
                    Dim s As String = Convert.ToString(v)
                    If Size > 0 AndAlso s.Length > Size Then s = s.Substring(0, Size)
                    Return s
            End Select
        End Function

    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mList As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            ' A parameter can be added twice, or to a second collection, where the framework's
            ' collection throws ArgumentException.
            mList.Add(value)
            Return value
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, 0, ""))
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return mList(index)
            End Get
            Set(ByVal value As OleDbParameter)
                mList(index) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mList
            End Get
        End Property

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            mList.Add(CType(value, OleDbParameter))
            Return mList.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            mList.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return mList.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(mList, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mList.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return mList.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return mList.FindIndex(Function(p) String.Compare(p.ParameterName, parameterName, True) = 0)
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            mList.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            ' A parameter not in the list is ignored here; the framework's collection throws
            ' ArgumentException.
            mList.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            mList.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            ' An unknown name gives index -1, so this throws ArgumentOutOfRangeException, where
            ' the framework's collection throws IndexOutOfRangeException.
            mList.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return mList(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return mList(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            mList(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            mList(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub

    End Class

End Namespace
