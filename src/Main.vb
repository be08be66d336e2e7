' Runs as a hidden, single-instance helper that ends processes chosen by its command line and then
' exits. Main_Load reads the raw argument once. An empty argument does nothing, "-closeall" hands
' off to Close_All_Apps, which ends a fixed set of process names, and any other argument becomes a
' process name. Kill failures are swallowed on every path, so the form closes without reporting
' anything.
Imports System.Diagnostics
Public Class Main

    Dim CMD As String

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Hide()
        Process.GetCurrentProcess().PriorityBoostEnabled = True
        ' If another process already has this name, this copy closes at once, so only the first
        ' instance does any work.
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
            Me.Close()
            Exit Sub
        End If
        CMD = Command()
        If CMD = "" Then
            Me.Close()
        ElseIf CMD = "-closeall" Then
            Close_All_Apps()
            Me.Close()
        Else
            ' Every hyphen is removed, not only a leading one, so "-My-App" targets "MyApp".
            Dim AppName As String = CMD.Replace("-", "")

            For Each p As Process In Process.GetProcessesByName(AppName)
                ' Errors such as access denied or an already-exited process are ignored, so the
                ' loop moves on to the next match.
                Try
                    p.Kill()
                Catch : End Try
            Next
            Me.Close()

        End If


    End Sub

    Private Sub Close_All_Apps()
        ' One Try wraps all the name checks, so an exception on one process skips only that
        ' process.
        For Each p As Process In Process.GetProcesses()
            Try
                If p.ProcessName = "Mz7Optimizer" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzXPTweak" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzVistaForce" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzUltimateBooster" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzRegistryOptimizer" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzRegistryBackup" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzUltimateCleaner" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzRamBooster" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzCpuAccelerator" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzServicesManager" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzStartUpManager" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzGameAccelerator" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzShutdownScheduler" Then
                    p.Kill()
                End If
                If p.ProcessName = "MzUltimateToolsUpdater" Then
                    p.Kill()
                End If
            Catch : End Try

        Next
    End Sub

End Class
