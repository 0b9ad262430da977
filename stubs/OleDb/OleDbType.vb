' Stand-in for System.Data.OleDb.OleDbType (same values as the framework's); the OleDb stand-in
' converts parameter values by it (see OleDbParameter.vb).
Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        Currency = 6
        [Boolean] = 11
        [Decimal] = 14
        TinyInt = 16
        BigInt = 20
        DBDate = 133
        VarChar = 200
        VarWChar = 202
    End Enum

End Namespace
