' Stands in for one measuring channel of a DataHog logger: its parameters (as the parameter dump
' carries them) and a sensor whose raw 16-bit value changes over time.

''' <summary>
''' One channel. Raw values and offsets with bit 15 set are negative (sign and magnitude), as
''' SmartDataClass decodes them.
''' </summary>
Public Class Channel

    ''' <summary>The sensors the stand-in simulates.</summary>
    Public Enum SensorKind
        Thermistor
        Humidity
        Pressure
        Voltage
        Counter
        Differential
    End Enum

    Public Property Number As Integer
    Public Property Sensor As SensorKind
    ''' <summary>0 signed raw, 1 linear (full scale, decimal point, offset), 2 thermistor table,
    ''' 3 humidity calibration, 4 raw.</summary>
    Public Property ScalingCode As Byte
    ''' <summary>24-bit full scale; 19000 gives a factor of 1.</summary>
    Public Property FullScale As Integer
    ''' <summary>0 to 5: the linear result is divided by 10 to that power.</summary>
    Public Property DecimalPoint As Byte
    ''' <summary>Signed offset subtracted from the reading before linear scaling.</summary>
    Public Property Offset As Integer

    Private intCounter As Integer = 0

    ''' <summary>The offset as the parameter dump holds it: magnitude with bit 15 as the sign.</summary>
    Public Function OffsetWord() As Integer
        Return SignMagnitude(Offset)
    End Function

    Public Shared Function SignMagnitude(ByVal value As Integer) As Integer
        If value < 0 Then Return 32768 + Math.Min(-value, 32767)
        Return Math.Min(value, 32767)
    End Function

    ''' <summary>
    ''' The raw reading at the given number of seconds since the device started.
    ''' </summary>
    Public Function ReadRaw(ByVal seconds As Double, ByVal noise As Random) As Integer
        Select Case Sensor
            Case SensorKind.Thermistor
                ' Thermistor counts: about 4000 (22 C) swinging by 1500 over ten minutes.
                Return CInt(4000 + 1500 * Math.Sin(2 * Math.PI * seconds / 600) + noise.Next(-15, 16))
            Case SensorKind.Humidity
                Return CInt(5000 + 2500 * Math.Sin(2 * Math.PI * seconds / 420 + 1) + noise.Next(-20, 21))
            Case SensorKind.Pressure
                Return CInt(10230 + 60 * Math.Sin(2 * Math.PI * seconds / 900) + noise.Next(-3, 4))
            Case SensorKind.Voltage
                Return SignMagnitude(CInt(400 + 800 * Math.Sin(2 * Math.PI * seconds / 240) + noise.Next(-5, 6)))
            Case SensorKind.Counter
                intCounter = (intCounter + noise.Next(0, 21)) Mod 65536
                Return intCounter
            Case Else
                Return SignMagnitude(CInt(500 * Math.Sin(2 * Math.PI * seconds / 180) + noise.Next(-10, 11)))
        End Select
    End Function

End Class

''' <summary>
''' One recorded log line: when it was taken and the raw value of each channel.
''' </summary>
Public Class Reading
    Public Property Time As DateTime
    Public Property Raw As Integer()
End Class
