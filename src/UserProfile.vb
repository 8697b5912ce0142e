' Holds the quit date, daily cigarette count and pack cost that Program.Main fills from
' configuration; until then each property keeps the default set on its field.
Imports System
Public Class UserProfile

    ''' <summary>
    ''' Defaults to 150 hours, or 6 days 6 hours, before the moment the profile is created.
    ''' </summary>
    Private _quitDate As Date = Date.Now.AddHours(-150)
    Public Property QuitDate() As Date
        Get
            Return _quitDate
        End Get
        Set(ByVal value As Date)
            _quitDate = value
        End Set
    End Property

    Private _cigarettesPerDay As Integer = 20

    Public Property CigarettesPerDay() As Integer
        Get
            Return _cigarettesPerDay
        End Get
        Set(ByVal value As Integer)
            _cigarettesPerDay = value
        End Set
    End Property

    Private _costPerPack As Decimal = 5
    Public Property CostPerPack() As Decimal
        Get
            Return _costPerPack
        End Get
        Set(ByVal value As Decimal)
            _costPerPack = value
        End Set
    End Property

End Class
