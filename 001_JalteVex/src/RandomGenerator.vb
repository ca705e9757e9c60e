Imports System.Security.Cryptography

''' <summary>
''' Cryptographically random integers with the bounds of System.Random.Next(minValue, maxValue):
''' minValue inclusive, maxValue exclusive, minValue when the two are equal.
''' </summary>
Friend Class RandomGenerator
    ''' <summary>
    ''' RNGCryptoServiceProvider.GetBytes is thread-safe, so one instance serves all callers.
    ''' </summary>
    Private ReadOnly rng As New RNGCryptoServiceProvider

    Public Function [Next](ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        If minValue > maxValue Then
            Throw New ArgumentOutOfRangeException(NameOf(minValue))
        End If

        Dim range As Long = CLng(maxValue) - CLng(minValue)
        If range <= 1 Then Return minValue

        ' Draws above the largest multiple of range are rejected, so every value is equally likely.
        Dim limit As Long = (4294967296L \ range) * range
        Dim buffer(3) As Byte
        Dim draw As Long
        Do
            rng.GetBytes(buffer)
            draw = BitConverter.ToUInt32(buffer, 0)
        Loop While draw >= limit

        Return CInt(CLng(minValue) + (draw Mod range))
    End Function
End Class
