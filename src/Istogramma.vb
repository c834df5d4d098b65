' Holds the settings and data lists for one histogram: tare and MCA weights, class widths with
' their under/over minimums, and a class count. Plain properties read and write the backing fields
' without checks. The constructor only creates the Data and Data_Mod lists.
Imports System
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Collections

Public Class Istogramma

#Region "Variabili"
    Private _PesoTara As Double
    Private _PesoMCA As Double
    Private _Capacita As Double

    Private _Classe As Double
    Private _UnderClassMin As Double
    Private _OverClassMin As Double

    Private _ClasseModulata As Double
    Private _UnderClassModMin As Double
    Private _OverClassModMin As Double

    Private numPunti As Integer
    ''' <summary>
    ''' Defaults to 36 classes; the numClassi setter stores any value, including zero or a negative
    ''' number.
    ''' </summary>
    Private _numClassi As Integer = 36

    ''' <summary>
    ''' Private and reachable only inside this class; the constructor makes it an empty list.
    ''' </summary>
    Private Data As ArrayList
    Public Data_Mod As ArrayList
    Public Data_Reg As ArrayList
    ''' <summary>
    ''' Data_Mod starts as an empty list, while Data_Reg, Data_Zero and Data_Cz stay Nothing until a
    ''' caller assigns them.
    ''' </summary>
    Public Data_Zero As ArrayList
    Public Data_Cz As ArrayList
#End Region

#Region "Proprieta'"
    Public Property PesoTara() As Double
        Get
            Return _PesoTara
        End Get

        Set(ByVal value As Double)
            _PesoTara = value
        End Set
    End Property

    Public Property PesoMCA() As Double
        Get
            Return _PesoMCA
        End Get

        Set(ByVal value As Double)
            _PesoMCA = value
        End Set
    End Property

    Public Property numClassi() As Integer
        Get
            Return _numClassi
        End Get

        Set(ByVal value As Integer)
            _numClassi = value

        End Set
    End Property

    Public Property Classe() As Double
        Get
            Return _Classe
        End Get

        Set(ByVal value As Double)
            _Classe = value
        End Set
    End Property

    Public Property ClasseModulata() As Double
        Get
            Return _ClasseModulata
        End Get

        Set(ByVal value As Double)
            _ClasseModulata = value
        End Set
    End Property
#End Region


#Region "Inizializza"
    ''' <summary>
    ''' Builds only the two lists; every numeric field keeps its default of 0 except _numClassi.
    ''' </summary>
    Sub New()
        Data = New ArrayList
        Data_Mod = New ArrayList
    End Sub

#End Region

#Region "Calcolo Valori Istogramma "

#End Region

End Class
