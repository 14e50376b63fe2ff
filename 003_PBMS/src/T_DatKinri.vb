''' <summary>
''' Holder for one interest-rate record. Every field is a string and nothing is checked on set, so
''' formatting and validation are left to the code that fills it. Unlike T_DatPassBook, it has no
''' INDEX field.
''' </summary>
Public Class T_DatKinri
    Private prGinkoid As String
    ''' <summary>
    ''' GINKOID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property GINKOID As String
        Get
            Return prGinkoid
        End Get
        Set(value As String)
            prGinkoid = value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given. Its name suggests an eight-digit date, but the setter does not
    ''' enforce any format.
    ''' </summary>
    Private prYyyymmdd As String
    ''' <summary>
    ''' YYYYMMDD Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property YYYYMMDD As String
        Get
            Return prYyyymmdd
        End Get
        Set(value As String)
            prYyyymmdd = value
        End Set
    End Property

    Private prKouzaid As String
    ''' <summary>
    ''' KOUZAID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property KOUZAID As String
        Get
            Return prKouzaid
        End Get
        Set(value As String)
            prKouzaid = value
        End Set
    End Property

    Private prYokinid As String
    ''' <summary>
    ''' YOKINID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property YOKINID As String
        Get
            Return prYokinid
        End Get
        Set(value As String)
            prYokinid = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, like every other field, so any numeric conversion happens outside this class.
    ''' </summary>
    Private prRiritu As String
    ''' <summary>
    ''' RIRITU Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property RIRITU As String
        Get
            Return prRiritu
        End Get
        Set(value As String)
            prRiritu = value
        End Set
    End Property

    Private prShimeiid As String
    ''' <summary>
    ''' SHIMEIID Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property SHIMEIID As String
        Get
            Return prShimeiid
        End Get
        Set(value As String)
            prShimeiid = value
        End Set
    End Property

    Private prKouzabango As String
    ''' <summary>
    ''' KOUZABANGO Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property KOUZABANGO As String
        Get
            Return prKouzabango
        End Get
        Set(value As String)
            prKouzabango = value
        End Set
    End Property

    Private prSakujyoflg As String
    ''' <summary>
    ''' SAKUJYOFLG Proprety
    ''' </summary>
    ''' <value>Any</value>
    ''' <returns>Any</returns>
    ''' <remarks></remarks>
    Public Property SAKUJYOFLG As String
        Get
            Return prSakujyoflg
        End Get
        Set(value As String)
            prSakujyoflg = value
        End Set
    End Property

End Class
