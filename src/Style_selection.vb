''' <summary>
''' Bundles a font family, a size, two colors and four independent Boolean flags into one mutable
''' record; each property just reads or writes its backing field, with no validation or change
''' events.
''' </summary>
Public Class Style_selection

    ''' <summary>
    ''' Stays Nothing until assigned, so readers must handle a missing font family.
    ''' </summary>
    Private _mpolice As FontFamily
    Public Property police() As FontFamily
        Get
            Return _mpolice
        End Get
        Set(ByVal value As FontFamily)
            _mpolice = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0; the setter accepts any Single, including zero, negative or NaN.
    ''' </summary>
    Private _mtaille As Single
    Public Property taille() As Single
        Get
            Return _mtaille
        End Get
        Set(ByVal value As Single)
            _mtaille = value
        End Set
    End Property

    Private _mcouleur As Color
    Public Property couleur() As Color
        Get
            Return _mcouleur
        End Get
        Set(ByVal value As Color)
            _mcouleur = value
        End Set
    End Property

    ''' <summary>
    ''' Like _mcouleur, holds the default Color value until assigned.
    ''' </summary>
    Private _mcouleurfond As Color
    Public Property couleur_fond() As Color
        Get
            Return _mcouleurfond
        End Get
        Set(ByVal value As Color)
            _mcouleurfond = value
        End Set
    End Property

    ''' <summary>
    ''' The four flags start False and are independent, so any combination may be set.
    ''' </summary>
    Private _mgras As Boolean
    Public Property gras() As Boolean
        Get
            Return _mgras
        End Get
        Set(ByVal value As Boolean)
            _mgras = value
        End Set
    End Property

    Private _mitalic As Boolean
    Public Property italic() As Boolean
        Get
            Return _mitalic
        End Get
        Set(ByVal value As Boolean)
            _mitalic = value
        End Set
    End Property

    Private _msouligne As Boolean
    Public Property souligne() As Boolean
        Get
            Return _msouligne
        End Get
        Set(ByVal value As Boolean)
            _msouligne = value
        End Set
    End Property

    Private _mbarre As Boolean
    Public Property barre() As Boolean
        Get
            Return _mbarre
        End Get
        Set(ByVal value As Boolean)
            _mbarre = value
        End Set
    End Property

End Class
