''' <summary>
''' 印刷データの型指定 DataSet: DataTable1 holds the ten text columns of W_DatPassBook that Dialog3
''' fills and Report1.rdlc shows.
''' </summary>
Public Class DataSet1
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The table is made once in the constructor and added to Tables, so it can be reached both
    ''' here and as Tables("DataTable1").
    ''' </summary>
    Public ReadOnly Property DataTable1 As DataTable1DataTable

    Public Sub New()
        Me.DataSetName = "DataSet1"
        Me.DataTable1 = New DataTable1DataTable()
        Me.Tables.Add(Me.DataTable1)
    End Sub

    Public Class DataTable1DataTable
        Inherits Global.System.Data.DataTable

        ''' <summary>
        ''' These initializers run after MyBase.New, in this order, so the column index follows the
        ''' list: SHIMEI is 0 and BIKOU is 9; every column is String, so amounts and dates arrive as
        ''' text.
        ''' </summary>
        Public ReadOnly Property SHIMEIColumn As Global.System.Data.DataColumn = Columns.Add("SHIMEI", GetType(String))
        Public ReadOnly Property GINKOColumn As Global.System.Data.DataColumn = Columns.Add("GINKO", GetType(String))
        Public ReadOnly Property KOUZAColumn As Global.System.Data.DataColumn = Columns.Add("KOUZA", GetType(String))
        Public ReadOnly Property YOKINColumn As Global.System.Data.DataColumn = Columns.Add("YOKIN", GetType(String))
        Public ReadOnly Property KOUZABANGOColumn As Global.System.Data.DataColumn = Columns.Add("KOUZABANGO", GetType(String))
        Public ReadOnly Property YOKINYMDColumn As Global.System.Data.DataColumn = Columns.Add("YOKINYMD", GetType(String))
        Public ReadOnly Property RIRITUColumn As Global.System.Data.DataColumn = Columns.Add("RIRITU", GetType(String))
        Public ReadOnly Property FUKURIColumn As Global.System.Data.DataColumn = Columns.Add("FUKURI", GetType(String))
        Public ReadOnly Property YOKINGAKUColumn As Global.System.Data.DataColumn = Columns.Add("YOKINGAKU", GetType(String))
        Public ReadOnly Property BIKOUColumn As Global.System.Data.DataColumn = Columns.Add("BIKOU", GetType(String))

        Public Sub New()
            ' The table name is passed to the base DataTable constructor.
            MyBase.New("DataTable1")
        End Sub
    End Class

End Class
