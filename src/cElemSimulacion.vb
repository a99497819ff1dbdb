''' <summary>
''' Holds raw NMEA sentence text in ten string properties: three GPS, three VTG, three GST and one
''' HDT. It also holds a PC time string. Each property is a plain get/set over its own private
''' field, with no parsing or checking, so values come back exactly as they were stored.
''' </summary>
Public Class cElemSimulacion

    Public Property GPS1_NMEA() As String
        Get
            Return m_GPS1
        End Get
        Set(ByVal value As String)
            m_GPS1 = value
        End Set
    End Property
    Public Property GPS2_NMEA() As String
        Get
            Return m_GPS2
        End Get
        Set(ByVal value As String)
            m_GPS2 = value
        End Set
    End Property
    Public Property GPS3_NMEA() As String
        Get
            Return m_GPS3
        End Get
        Set(ByVal value As String)
            m_GPS3 = value
        End Set
    End Property
    Public Property VTG1_NMEA() As String
        Get
            Return m_VTG1
        End Get
        Set(ByVal value As String)
            m_VTG1 = value
        End Set
    End Property

    Public Property HDT1_NMEA() As String
        Get
            Return m_HDT1
        End Get
        Set(ByVal value As String)
            m_HDT1 = value
        End Set
    End Property
    Public Property VTG2_NMEA() As String
        Get
            Return m_VTG2
        End Get
        Set(ByVal value As String)
            m_VTG2 = value
        End Set
    End Property
    Public Property VTG3_NMEA() As String
        Get
            Return m_VTG3
        End Get
        Set(ByVal value As String)
            m_VTG3 = value
        End Set
    End Property

    Public Property GST1_NMEA() As String
        Get
            Return m_GST1
        End Get
        Set(ByVal value As String)
            m_GST1 = value
        End Set
    End Property
    Public Property GST2_NMEA() As String
        Get
            Return m_GST2
        End Get
        Set(ByVal value As String)
            m_GST2 = value
        End Set
    End Property
    Public Property GST3_NMEA() As String
        Get
            Return m_GST3
        End Get
        Set(ByVal value As String)
            m_GST3 = value
        End Set
    End Property

    Public Property Time_PC() As String
        Get
            Return m_Time_PC
        End Get
        Set(ByVal value As String)
            m_Time_PC = value
        End Set
    End Property

    ''' <summary>
    ''' Only m_GPS1, m_GPS2 and m_Time_PC start as empty strings. The other backing fields start as
    ''' Nothing, so their getters return Nothing until they are set, and the empty constructor
    ''' changes none of them.
    ''' </summary>
    Private m_GPS1 As String = ""
    Private m_GPS2 As String = ""
    Private m_GPS3 As String
    Private m_VTG1 As String
    Private m_HDT1 As String
    Private m_VTG2 As String
    Private m_VTG3 As String

    Private m_GST1 As String
    Private m_GST2 As String
    Private m_GST3 As String

    Private m_Time_PC As String = ""

    Sub New()

    End Sub
End Class
