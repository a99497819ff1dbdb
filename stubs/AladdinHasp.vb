' STAND-IN (stubs/): replaces the licence dongle's .NET API (Aladdin.HASP), a device driver that
' cannot be had here. It stands for "no dongle present": every call that asks the key refuses,
' so Modul_clau keeps the program in DEMO. It holds no key, no records and no decoder.
Namespace Global.Aladdin.HASP

    Public Enum HaspStatus
        StatusOk
        HaspNotFound
    End Enum

    Public Enum HaspFileId
        ReadWrite
    End Enum

    Public Class HaspFeature
        Public Shared ReadOnly Property [Default]() As HaspFeature
            Get
                Return New HaspFeature
            End Get
        End Property
    End Class

    Public Class HaspFile
        Public FilePos As Integer

        Public Function Read(ByVal datos() As Byte, ByVal inicio As Integer, ByVal longitud As Integer) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function Write(ByVal datos() As Byte, ByVal inicio As Integer, ByVal longitud As Integer) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function FileSize(ByRef tamaño As Integer) As HaspStatus
            tamaño = 0
            Return HaspStatus.HaspNotFound
        End Function

        Public Function IsLoggedIn() As Boolean
            Return False
        End Function
    End Class

    Public Class Hasp
        Public Shared ReadOnly SessionInfo As String = "datos de la sesión"

        Public Sub New(ByVal feature As HaspFeature)
        End Sub

        Public Shared Function GetInfo(ByVal scope As String, ByVal format As String, ByVal vendorCode As String, ByRef info As String) As HaspStatus
            info = Nothing
            Return HaspStatus.HaspNotFound
        End Function

        ''' <summary>
        ''' Login ignores the vendor code and the scope and always answers HaspNotFound here,
        ''' whereas the real Aladdin API returns StatusOk when a key matching that vendor code is
        ''' attached.
        ''' </summary>
        Public Function Login(ByVal vendorCode As String, ByVal scope As String) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function IsLoggedIn() As Boolean
            Return False
        End Function

        Public Function GetFile(ByVal fileId As HaspFileId) As HaspFile
            Return New HaspFile
        End Function

        Public Function GetSessionInfo(ByVal format As String, ByRef info As String) As HaspStatus
            info = Nothing
            Return HaspStatus.HaspNotFound
        End Function

        Public Function Encrypt(ByVal datos() As Byte) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function

        Public Function Decrypt(ByVal datos() As Byte) As HaspStatus
            Return HaspStatus.HaspNotFound
        End Function
    End Class

End Namespace
