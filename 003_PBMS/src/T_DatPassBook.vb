''' <summary>
''' Holder for one passbook row. S_DatPassBook uses it both as the values to write and as search or
''' update conditions. Every field is a string, and any field can be passed to the SQL builders
''' unset.
''' </summary>
Public Class T_DatPassBook

    ''' <summary>
    ''' Read only by Fnc_SQLUpdate, through Val, to pick the row. Insert and copy never write it.
    ''' </summary>
    Private prINDEX As String
    ''' <summary>
    ''' INDEX Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property INDEX As String
        Get
            Return prINDEX
        End Get
        Set(value As String)
            prINDEX = value
        End Set
    End Property

    Private prSHIMEIID As String
    ''' <summary>
    ''' SHIMEIID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property SHIMEIID As String
        Get
            Return prSHIMEIID
        End Get
        Set(value As String)
            prSHIMEIID = value
        End Set
    End Property

    Private prGINKOID As String
    ''' <summary>
    ''' GINKOID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property GINKOID As String
        Get
            Return prGINKOID
        End Get
        Set(value As String)
            prGINKOID = value
        End Set
    End Property

    Private prKOUZAID As String
    ''' <summary>
    ''' KOUZAID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property KOUZAID As String
        Get
            Return prKOUZAID
        End Get
        Set(value As String)
            prKOUZAID = value
        End Set
    End Property

    Private prKOUZABANGO As String
    ''' <summary>
    ''' KOUZABANGO Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property KOUZABANGO As String
        Get
            Return prKOUZABANGO
        End Get
        Set(value As String)
            prKOUZABANGO = value
        End Set
    End Property

    Private prYOKINID As String
    ''' <summary>
    ''' YOKINID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property YOKINID As String
        Get
            Return prYOKINID
        End Get
        Set(value As String)
            prYOKINID = value
        End Set
    End Property

    ''' <summary>
    ''' Searches compare LEFT 4 and LEFT 6 of this column, so the value must begin with a four-digit
    ''' year followed by a two-digit month.
    ''' </summary>
    Private prYOKINYMD As String
    ''' <summary>
    ''' YOKINYMD Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property YOKINYMD As String
        Get
            Return prYOKINYMD
        End Get
        Set(value As String)
            prYOKINYMD = value
        End Set
    End Property

    Private prRIRITU As String
    ''' <summary>
    ''' RIRITU Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property RIRITU As String
        Get
            Return prRIRITU
        End Get
        Set(value As String)
            prRIRITU = value
        End Set
    End Property

    Private prFUKURIID As String
    ''' <summary>
    ''' FUKURIID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property FUKURIID As String
        Get
            Return prFUKURIID
        End Get
        Set(value As String)
            prFUKURIID = value
        End Set
    End Property

    ''' <summary>
    ''' It may hold thousands separators. S_DatPassBook strips the commas before the value reaches
    ''' SQL.
    ''' </summary>
    Private prYOKINGAKU As String
    ''' <summary>
    ''' YOKINGAKU Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Property YOKINGAKU As String
        Get
            Return prYOKINGAKU
        End Get
        Set(value As String)
            prYOKINGAKU = value
        End Set
    End Property

    Private prBIKOU As String
    ''' <summary>
    ''' BIKOU Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property BIKOU As String
        Get
            Return prBIKOU
        End Get
        Set(value As String)
            prBIKOU = value
        End Set
    End Property

    ''' <summary>
    ''' Compared as text with today's date in eight-digit form when matured rows are listed. An
    ''' unset value keeps the row off that list.
    ''' </summary>
    Private prMANKIYMD As String
    ''' <summary>
    ''' MANKIYMD Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property MANKIYMD As String
        Get
            Return prMANKIYMD
        End Get
        Set(value As String)
            prMANKIYMD = value
        End Set
    End Property

    ''' <summary>
    ''' Searches return only rows where this is "0". An update writes it only when it is "1", and in
    ''' that case the update changes nothing else.
    ''' </summary>
    Private prSAKUJYOFLG As String
    ''' <summary>
    ''' SAKUJYOFLG Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property SAKUJYOFLG As String
        Get
            Return prSAKUJYOFLG
        End Get
        Set(value As String)
            prSAKUJYOFLG = value
        End Set
    End Property
End Class
