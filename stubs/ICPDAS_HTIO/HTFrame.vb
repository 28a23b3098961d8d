' Stand-in for the library's HART frame types: the fields that the form sets or reads.
Public Class HTFrame
    Public objHTSendFrame As New HTSendFrame
    Public objHTRecvFrame As New HTRecvFrame
End Class

Public Class HTSendFrame
    Public preamble As Byte
    Public delimeter As Byte
    Public addr(4) As Byte
    Public cmd As Byte
    Public SdataLen As Byte
End Class

Public Class HTRecvFrame
    Public preamble As Byte
    Public delimeter As Byte
    Public addr(4) As Byte
    Public cmd As Byte
    ''' <summary>Data bytes plus the two bytes of response_code.</summary>
    Public Rdatalen As Byte
    Public response_code As UInt16
    Public data(254) As Byte
End Class
