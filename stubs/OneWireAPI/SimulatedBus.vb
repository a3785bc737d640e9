' Stand-in for the 1-Wire API for .NET: the simulated bus behind it, as no adapter or sensor is here.
' A folder, named by the environment variable ONEWIRE_BUS or else "bus" beside the program, holds
' one <port>.txt per port. Each line is one DS18B20: its address, its temperature in °C, its high
' alarm and its low alarm, separated by spaces. Every read takes the file as it is at that moment.
Imports System.Globalization
Imports System.IO

Friend Module SimulatedBus

    Private ReadOnly separators() As Char = {" "c, ControlChars.Tab}

    Function Folder() As String
        Dim named As String = Environment.GetEnvironmentVariable("ONEWIRE_BUS")
        If String.IsNullOrEmpty(named) Then named = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bus")
        Return named
    End Function

    Function Ports() As List(Of String)
        Dim names As New List(Of String)
        Dim busFolder As String = Folder()
        If Directory.Exists(busFolder) Then
            For Each portFile As String In Directory.GetFiles(busFolder, "*.txt")
                names.Add(Path.GetFileNameWithoutExtension(portFile))
            Next
        End If
        names.Sort(StringComparer.Ordinal)
        Return names
    End Function

    Function PortFile(ByVal port As String) As String
        Return Path.Combine(Folder(), port & ".txt")
    End Function

    ''' <summary>
    ''' The fields of every sensor line of the port, in file order. Throws when the port has no file.
    ''' </summary>
    Function Sensors(ByVal port As String) As List(Of String())
        Dim found As New List(Of String())
        For Each line As String In File.ReadAllLines(PortFile(port))
            Dim fields() As String = line.Split(separators, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length >= 4 Then found.Add(fields)
        Next
        Return found
    End Function

    ''' <summary>
    ''' The fields of the sensor with that address, or Nothing when its line is gone.
    ''' </summary>
    Function Find(ByVal port As String, ByVal address As String) As String()
        For Each fields As String() In Sensors(port)
            If String.Equals(fields(0), address, StringComparison.OrdinalIgnoreCase) Then Return fields
        Next
        Return Nothing
    End Function

    Sub WriteAlarms(ByVal port As String, ByVal address As String, ByVal high As Double, ByVal low As Double)
        Dim lines() As String = File.ReadAllLines(PortFile(port))
        For i As Integer = 0 To lines.Length - 1
            Dim fields() As String = lines(i).Split(separators, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length >= 4 AndAlso String.Equals(fields(0), address, StringComparison.OrdinalIgnoreCase) Then
                lines(i) = String.Join(" ", fields(0), fields(1), high.ToString(CultureInfo.InvariantCulture), low.ToString(CultureInfo.InvariantCulture))
                File.WriteAllLines(PortFile(port), lines)
                Return
            End If
        Next
        Throw New IOException("No device " & address & " on port " & port)
    End Sub

    Function Number(ByVal text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

End Module
