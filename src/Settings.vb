' Loads and saves StokerLog's user settings in the current-user registry key and its Alarms,
' Graph, Mail and Twitter subkeys. ReadSettings reads the main values and then calls the four
' private readers. Each value goes straight into controls or fields of StokerLog, AlarmSettings,
' Mail, Twitter2 and AutoLid, or into this class's color arrays and TwitterInterval. The Set and
' Save methods write values back under the same value names the readers use, so a renamed value
' must be changed on both sides. GetValue returns Nothing for a missing value, and applying CInt
' or CDbl to Nothing gives 0 while CBool gives False.
Imports Microsoft.Win32
Public Class Settings

    Private IPaddress As String
    Private registryObject As RegistryKey = Nothing
    ''' <summary>
    ''' Full key path in the form Registry.GetValue and SetValue accept, with the hive name first,
    ''' so no RegistryKey has to be opened.
    ''' </summary>
    Private Const MyRegistryPath As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog"
    ''' <summary>
    ''' Declared with upper bound 16, so it holds 17 slots; ReadGraphSettings fills indexes 0
    ''' through 15.
    ''' </summary>
    Public ProbeColor(16) As Color
    Public firecolor(2) As Color
    Public fancolor(2) As Color
    Public backgroundcolor(2) As Color
    ''' <summary>
    ''' Loaded by ReadTwitterSettings and written by SaveTwitterSettings through the instance that
    ''' StokerLog holds.
    ''' </summary>
    Public TwitterInterval As Integer


    'Open the registry key of the value
    Sub ReadSettings()
        Dim result As Object
        With StokerLog
            registryObject = My.Computer.Registry.LocalMachine
            If registryObject Is Nothing Then
                MsgBox("Can't find the registry objection")
                Exit Sub
            End If

            ' The address is kept in IPaddress and also shown in the URL box.
            result = My.Computer.Registry.GetValue(MyRegistryPath, "IP Address", Nothing)
            IPaddress = result
            .URL.Text = IPaddress

            result = My.Computer.Registry.GetValue(MyRegistryPath, "LidOpenTempDrop", Nothing)
            ' CInt(CStr(...)) accepts both a DWORD and a numeric string. For example, a stored
            ' DWORD 5 becomes "5" and then 5.
            StokerLog.lid.AutoLidTempDrop = CInt(CStr(result))

            result = My.Computer.Registry.GetValue(MyRegistryPath, "KeepWarmPercent", Nothing)
            StokerLog.KeepWarmPercent = CInt(CStr(result))

            result = My.Computer.Registry.GetValue(MyRegistryPath, "LidOpenDelay", Nothing)
            AutoLid.LidOpenDelay = CInt(CStr(result))

            result = My.Computer.Registry.GetValue(MyRegistryPath, "LogFile", Nothing)
            ' A value never saved takes the shipped default name.
            StokerLog.save.LogFile = If(CStr(result), "StokerLog.log")

            ' A bare file name is placed in My Documents. For example, "cook.log" becomes "<My
            ' Documents>\cook.log". A value that names a folder, with either separator, is used as
            ' given.
            If StokerLog.save.LogFile.IndexOfAny({"\"c, "/"c}) < 0 Then StokerLog.save.LogFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\" + StokerLog.save.LogFile

            ' The sub-readers run only after the main values have loaded, because the early Exit
            ' Sub above skips them. Each one reads its own subkey.
            ReadAlarmSettings()
            ReadGraphSettings()
            ReadMailSettings()
            ReadTwitterSettings()
        End With
    End Sub

    Private Sub ReadAlarmSettings()
        Dim result As Object
        Const key As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Alarms"
        ' Value names here must match the key argument that callers pass to SetAlarmFile.
        result = My.Computer.Registry.GetValue(key, "Fire Alarm", Nothing)
        AlarmSettings.FireAlarmFile.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Probe0 Alarm", Nothing)
        AlarmSettings.ProbeAlarmFile0.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Probe0 Alarm", Nothing)
        AlarmSettings.ProbeAlarmFile0.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Probe1 Alarm", Nothing)
        AlarmSettings.ProbeAlarmFile1.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Probe2 Alarm", Nothing)
        AlarmSettings.ProbeAlarmFile2.Text = CStr(result)


        result = My.Computer.Registry.GetValue(key, "Timed0 Alarm", Nothing)
        AlarmSettings.Timed0AlarmFile.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Timed1 Alarm", Nothing)
        AlarmSettings.Timed1AlarmFile.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Timed2 Alarm", Nothing)
        AlarmSettings.Timed2AlarmFile.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Connection Alarm", Nothing)
        AlarmSettings.ConnectionAlarm.Text = CStr(result)

        result = My.Computer.Registry.GetValue(key, "Web Alarm", Nothing)
        AlarmSettings.WebAlarm.Text = CStr(result)

    End Sub

    Private Sub ReadGraphSettings()
        Const key As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Graph"
        Dim result As Object
        Dim i As Integer
        With StokerLog
            result = My.Computer.Registry.GetValue(key, "BackgroundColor", Nothing)
            ' The stored integer is a packed ARGB value, so the alpha byte is restored with the
            ' color. A missing value gives 0, which is a fully transparent color.
            .FireText.BackColor = Color.FromArgb(CInt(result))
            ' The chart area is a vertical gradient running from a fixed light cream to the saved
            ' background color.
            StokerLog.zg1.GraphPane.Chart.Fill = New ZedGraph.Fill(Color.FromArgb(255, 255, 245), Color.FromArgb(CInt(result)), 90.0F)

            backgroundcolor(0) = Color.FromArgb(CInt(result))

            'Fire Probe
            result = My.Computer.Registry.GetValue(key, "FireProbeColor", Nothing)
            .FireText.ForeColor = Color.FromArgb(CInt(result))
            ' Curve index 0 takes the fire color and index 1 the fan color, so the graph must
            ' already hold at least two curves, or Item throws.
            StokerLog.zg1.GraphPane.CurveList.Item(0).Color = Color.FromArgb(CInt(result))
            firecolor(0) = Color.FromArgb(CInt(result))

            'Food Probes
            For i = 0 To 15
                ' Builds names such as "Probe3Color" when i is 3. These are the names passed to
                ' SetProbeColor.
                result = My.Computer.Registry.GetValue(key, "Probe" + i.ToString + "Color", Nothing)
                ProbeColor(i) = Color.FromArgb(CInt(result))
            Next
            'Fan Speed
            result = My.Computer.Registry.GetValue(key, "FanColor", Nothing)
            .Fan.ForeColor = Color.FromArgb(CInt(result))
            StokerLog.zg1.GraphPane.CurveList.Item(1).Color = Color.FromArgb(CInt(result))

            fancolor(0) = Color.FromArgb(CInt(result))

            'Max Temp
            result = My.Computer.Registry.GetValue(key, "MaxTemp", Nothing)
            ' The value is kept on StokerLog as well as on the axis, so other code can read the
            ' limit without going through the graph.
            .maxtemp = CInt(result)
            .zg1.GraphPane.YAxis.Scale.Max = .maxtemp

            'Min Temp
            result = My.Computer.Registry.GetValue(key, "MinTemp", Nothing)
            .zg1.GraphPane.YAxis.Scale.Min = CDbl(result)

            ' Invalidate marks the graph for repainting and Update paints it at once, so the new
            ' colors and scale appear straight away.
            StokerLog.zg1.Invalidate()
            StokerLog.zg1.Update()
        End With

    End Sub

    Private Sub ReadMailSettings()
        Dim result As Object
        Const key As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail"
        With StokerLog

            result = My.Computer.Registry.GetValue(key, "UserName", Nothing)
            Mail.UserName = CStr(result)

            result = My.Computer.Registry.GetValue(key, "From", Nothing)
            Mail.From = CStr(result)

            result = My.Computer.Registry.GetValue(key, "Password", Nothing)
            Mail.Password = CStr(result)

            result = My.Computer.Registry.GetValue(key, "SendTo", Nothing)
            Mail.SendTo = CStr(result)


            result = My.Computer.Registry.GetValue(key, "PortNumber", Nothing)
            Mail.PortNumber = CInt(result)

            result = My.Computer.Registry.GetValue(key, "UseSSL", Nothing)
            ' SetValue stores a Boolean as the text "True" or "False", and CBool parses that text
            ' back.
            Mail.UseSSL = CBool(result)

            result = My.Computer.Registry.GetValue(key, "SMPTHost", Nothing)
            Mail.SMPTHost = CStr(result)

            result = My.Computer.Registry.GetValue(key, "GraphFrequency", Nothing)
            Mail.GraphFrequency = CInt(result)

            result = My.Computer.Registry.GetValue(key, "EmailFrequency", Nothing)
            Mail.EmailFrequency = CInt(result)

        End With
    End Sub

    Private Sub ReadTwitterSettings()
        Dim result As Object
        Const key As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Twitter"
        With StokerLog

            result = My.Computer.Registry.GetValue(key, "SavedToken", Nothing)
            Twitter2.SavedToken = CStr(result)

            result = My.Computer.Registry.GetValue(key, "SavedTokenSecret", Nothing)
            Twitter2.SavedTokenSecret = CStr(result)

            result = My.Computer.Registry.GetValue(key, "Interval", Nothing)
            ' Stored as a DWORD by SaveTwitterSettings. A missing value becomes 0.
            TwitterInterval = CInt(result)

        End With
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an instance. It writes every Mail field that
    ''' ReadMailSettings reads, under the same value names.
    ''' </summary>
    Public Shared Sub SaveMailSettings()
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "UserName", Mail.UserName)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "From", Mail.From)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "Password", Mail.Password)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "SendTo", Mail.SendTo)
        ' PortNumber, GraphFrequency and EmailFrequency are Integers and are stored as DWORD
        ' values. The string fields are stored as text.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "PortNumber", Mail.PortNumber)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "UseSSL", Mail.UseSSL)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "SMPTHost", Mail.SMPTHost)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "GraphFrequency", Mail.GraphFrequency)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Mail", "EmailFrequency", Mail.EmailFrequency)

    End Sub

    Public Shared Sub SaveTwitterSettings()
        ' SetValue throws on a Nothing value, so a missing token is written as an empty string.
        ' ReadTwitterSettings then reads back "" rather than Nothing.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Twitter", "SavedToken", If(Twitter2.SavedToken, ""))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Twitter", "SavedTokenSecret", If(Twitter2.SavedTokenSecret, ""))
        ' TwitterInterval is an instance field, so this Shared method reaches it through the
        ' Settings instance held by StokerLog.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Twitter", "Interval", StokerLog.Settings.TwitterInterval)

    End Sub

    'Set the value in the registry.
    Public Sub SetIPAddress(ByVal path As String)
        ' Stored under the same name that ReadSettings copies into the URL box on the next load.
        My.Computer.Registry.SetValue(MyRegistryPath, "IP Address", path)
    End Sub

    ''' <summary>
    ''' ValueName is the full value name read by ReadGraphSettings, such as "Probe3Color" or
    ''' "FanColor". A Double is stored as a string, and CInt parses it back on load.
    ''' </summary>
    Public Sub SetProbeColor(ByVal ValueName As String, ByVal value As Double)
        Dim regkey As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Graph"
        My.Computer.Registry.SetValue(regkey, ValueName, value)
    End Sub

    ''' <summary>
    ''' Stored as a DWORD. It becomes the Y axis maximum and StokerLog.maxtemp the next time
    ''' ReadGraphSettings runs.
    ''' </summary>
    Public Sub setmax(maxtemp As Integer)
        Dim regkey As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Graph"
        My.Computer.Registry.SetValue(regkey, "MaxTemp", maxtemp)

    End Sub

    ''' <summary>
    ''' Read back with CDbl into the Y axis minimum.
    ''' </summary>
    Public Sub setmin(mintemp As Integer)
        Dim regkey As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Graph"
        My.Computer.Registry.SetValue(regkey, "MinTemp", mintemp)
    End Sub


    ''' <summary>
    ''' The key argument is the value name, such as "Probe1 Alarm" or "Web Alarm", and must match a
    ''' name read in ReadAlarmSettings.
    ''' </summary>
    Public Sub SetAlarmFile(key As String, path As String)
        Dim regkey As String = "HKEY_CURRENT_USER\Software\SelleVan Software\StokerLog\Alarms"
        My.Computer.Registry.SetValue(regkey, key, path)
    End Sub

    ''' <summary>
    ''' The temp parameter has no declared type, so it is an Object and the registry type follows
    ''' whatever is passed. ReadSettings reads it back through CStr and CInt.
    ''' </summary>
    Public Sub SetLidTemp(ByVal temp)
        My.Computer.Registry.SetValue(MyRegistryPath, "LidOpenTempDrop", temp)
    End Sub
    'Set Keep Warm Percentage
    Public Sub SetKeepWarmPercent(ByVal percent As Integer)
        My.Computer.Registry.SetValue(MyRegistryPath, "KeepWarmPercent", percent)
    End Sub

    ''' <summary>
    ''' The name is saved exactly as given. When it contains no path separator, ReadSettings adds My
    ''' Documents in front of it on load.
    ''' </summary>
    Public Sub SetLogFile(ByVal filename As String)
        My.Computer.Registry.SetValue(MyRegistryPath, "LogFile", filename)
    End Sub

    ''' <summary>
    ''' Read back into AutoLid.LidOpenDelay by ReadSettings.
    ''' </summary>
    Public Sub SetAutoLidOpenDelay(ByVal LidOpenDelay As Integer)
        My.Computer.Registry.SetValue(MyRegistryPath, "LidOpenDelay", LidOpenDelay)
    End Sub
End Class
