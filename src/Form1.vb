Imports System.ComponentModel
Imports System.IO
Imports System.Net

Public Class Form1
    ''' <summary>
    ''' Absolute startup folder, used as the prefix for every async download target and for the
    ''' updater executable path; the folder setup and file checks elsewhere use relative paths
    ''' instead.
    ''' </summary>
    Private appPath As String = Application.StartupPath
    ''' <summary>
    ''' Each field from here to psP_22 is a Google Drive file id; DownloadBtn_Click joins it between
    ''' URI1 and one of the UUID suffixes to form a download URL, and its trailing comment is the
    ''' firmware label it is keyed under there. The numbering does not follow release order
    ''' (ps4_Full_04 is 7.51 and ps3_01 is 4.87), so the dictionary keys, not the field numbers,
    ''' decide which id serves which selection.
    ''' </summary>
    Private ps5_Full_01 As String = "1LOvJH37gkSDhjR07s_XORrGrts3asfML" '22.02-06.02.00
    Private ps5_Full_02 As String = "1M7BlQf1gEKrKcntQ1A9Iis5dhv83gEA5" '22.02-06.50.00
    Private ps5_Full_03 As String = "1kdNfg3Gtxmf-pCjkdo2R-K186V8KM4R9" '23.01-07.00.00
    Private ps5_Full_04 As String = "1V9qObFio7GsFm4dtoOHAOXPxg473FUmQ" '23.01-07.01.00
    Private ps5_Full_05 As String = "1MgIDJE-HTtuyK_mpB9U_SdvaqOhs2AnK" '23.01-07.01.01
    Private ps5_Full_06 As String = "1J91OazmZJ1MiQNz1kvOA4nVm3yqvh10E" '23.01-07.20.00
    Private ps5_Full_07 As String = "1yj0NlgsQ25dKqvRRBwKeHAzjiqVnvly8" '23.01-07.40.00
    Private ps5_Full_08 As String = "1o-fHtTPSYhOvCL_0MIGKzQkJ6Ki96dQg" '23.01-07.60.00
    Private ps5_Full_09 As String = "1yZj2gjBJREsgzmnAUN0VQb2dJcMwmRj_" '23.01-07.61.00
    Private ps5_Full_10 As String = "1cd1IQh6UbNDfZ6RJyxoCtPQ_vYpUUGmD" '23.02-08.00.00
    ''' <summary>
    ''' The Update ids pair with the Full ids of the same number and label; the two are kept apart
    ''' in the table by the "Full" or "Update" version part of the key.
    ''' </summary>
    Private ps5_Update_01 As String = "1-TPSLzlfhyw_Ds7idMqOhlT5wtIH4t8F" '22.02-06.02.00
    Private ps5_Update_02 As String = "109xzaP7cqy1kN-ld0OLvbUWbPeFnW6XV" '22.02-06.50.00
    Private ps5_Update_03 As String = "1l2RmcUVlZQDfFtmN0W4KcKyt7QScJ47k" '23.01-07.00.00
    Private ps5_Update_04 As String = "1OtvMyzPFmUCpxRwyYRoG0bsKjgEjKFwl" '23.01-07.01.00
    Private ps5_Update_05 As String = "1V8Nr2JXlGwEdsll5Qazg1nFKZM5DGH8x" '23.01-07.01.01
    Private ps5_Update_06 As String = "1MuZP135YNfZMfSdY3ze0rsb2Vm6mViQ_" '23.01-07.20.00
    Private ps5_Update_07 As String = "1GLuZcVu7hNF8VszU_AoB3Fa9ZcRFOGCw" '23.01-07.40.00
    Private ps5_Update_08 As String = "1z73vS8VsQD25oLa7o2BrugPvEwwzIdXI" '23.01-07.60.00
    Private ps5_Update_09 As String = "1aKYxfO0n_4wArK79z8f2Je1gN7L5H0zJ" '23.01-07.61.00
    Private ps5_Update_10 As String = "1Qz_2rv3H8lv4jnfVjnWzCfCaznCdgnXU" '23.02-08.00.00
    ''' <summary>
    ''' Console entries with Full and Update variants, eight firmware labels each, matching the
    ''' eight labels the Console handler puts into the Firmware list.
    ''' </summary>
    Private ps4_Full_01 As String = "1Tip4WCF9i_0tOX5LkOfDfvr0H1xMLQBX" '9.00
    Private ps4_Full_02 As String = "16EGfrMwbLTgf7gHi2scEV_hzuUl-z6yz" '9.60
    Private ps4_Full_03 As String = "1fLnZAqr32nawXVEbqGgE29ZoxRTi3o2a" '10.01
    Private ps4_Full_04 As String = "1DLaOS98wOrL_FCbJr592Q-jH9WBM2Wjt" '7.51
    Private ps4_Full_05 As String = "1SxQACoOQyuEMNSM7igKgOHs4wQ9hLZWH" '10.50
    Private ps4_Full_06 As String = "17ZvHHOVOQ2x6c-f6ldcjme8T24lVTN-R" '10.70
    Private ps4_Full_07 As String = "1iNylXUPok2R4mkGbKst2VgVV2oS3O1qV" '10.71
    Private ps4_Full_08 As String = "1NT4X-FqbpKs-dZgd7_IPV3VUcQfPXfW9" '11.00
    Private ps4_Update_01 As String = "1G07MX54txMNhQXBn5rbr6bndJH-sQ-6y" '9.00
    Private ps4_Update_02 As String = "1DsSwqKgGybXZCBC-mAUMjjoqjhona7X5" '9.60
    Private ps4_Update_03 As String = "1Lc3s6fjxD_yHl7YVmfBK5flj9UFiK_CH" '10.01
    Private ps4_Update_04 As String = "122HYNvTm7IMdcJzFWjaVDvqsyqXwv8oc" '7.51
    Private ps4_Update_05 As String = "1hiaxhdQ_tpGc4GxIJsL2_QJ-P4WccHz-" '10.50
    Private ps4_Update_06 As String = "1OD5iZq2X3B_688_zZW6kkJBQfyaEB50u" '10.70
    Private ps4_Update_07 As String = "1KvwGYHVTjXuIUv0Q6ZxlqSeCK5jd4fFD" '10.71
    Private ps4_Update_08 As String = "151d2GDVACOoPVbJbgrOuwvgzZzLJMrLI" '11.00  
    ''' <summary>
    ''' Only one package per firmware exists for this console, so these are keyed with an empty
    ''' version string rather than Full or Update.
    ''' </summary>
    Private ps3_01 As String = "14MbNNHNzoOPrDLNcoijO_oVtld5em-Yr" '4.87
    Private ps3_02 As String = "1wj_Uv1xE7DML-LujxXc9ZgHWnOF6Ln39" '4.88
    Private ps3_03 As String = "16AzQLA4dZ1SLLN1slcUnUYLRhZ1YJHbt" '4.89
    Private ps3_04 As String = "153S5wVyCQZ98BjWNPkgdyfFDfFx_OTdC" '4.90
    Private ps3_05 As String = "190PFowrk3cItLhyeF1DGGXV7E8aD7AZb" '4.86
    Private ps3_06 As String = "1f91YHmcr1v99nbs8LWSjEMAB3jdBNawn" '4.85
    Private ps3_07 As String = "1gNDa5QMYv0zZOKUoWQX5jwx7CdSyWTSg" '4.84  
    Private ps3_08 As String = "1GYL4SyaheRuVwVcbE_5ltsNHXcYJM4y7" '4.83
    Private ps3_09 As String = "1BzMwZxPSHqD0DPebQrDySN_MtziiL_w3" '4.82
    Private ps3_10 As String = "1eyfTSZWK_mkYMEfI-RzdWV6siJfRXCSU" '4.81
    Private ps3_11 As String = "1T6bENAuG5teUZ1rIz7HnRluoTwz0vAVp" '4.80
    Private ps3_12 As String = "14g75AElHpIkc5SxsUMmMBDDtmyCJu2Lf" '4.78
    Private ps3_13 As String = "15hpqyOjO8VzfOrN1UoKOCwhjp-UO15O5" '4.76
    Private ps3_14 As String = "1O_PjSYOUCOHLHjX_2qsHwmbQg-9Aa50F" '4.75
    ''' <summary>
    ''' Also keyed with an empty version; twelve labels, matching the twelve the Console handler
    ''' offers for this console.
    ''' </summary>
    Private psV_01 As String = "1nKvwRc2sAImOa_Lv4XszMWw2frj7MbUx" '3.73
    Private psV_02 As String = "11_jWhKkmcIPRmGhoHfjPfjGAxts_GBhj" '3.74
    Private psV_03 As String = "1wZM9V8nD7eML4P3eOUX4C4M_U9sS751O" '3.60 
    Private psV_04 As String = "1bMPac7KW55dBE572hvQPC2dKn8WHSTtW" '3.65
    Private psV_05 As String = "18aZKH0WHJAjlwQcJWNKAYwzrs_eHUZRG" '3.68
    Private psV_06 As String = "1S9YHAUWno_zZOhgjqcw2Jg82f8SRpykA" '3.72
    Private psV_07 As String = "1WiQBU18RO7ivTmmm1j1EsG86I5njRZNd" '3.71
    Private psV_08 As String = "1AjB4UAH6_M7aDhDA57ofXAjSKoKhtxOx" '3.70
    Private psV_09 As String = "1P66DoRGs4Hxd1BBdhdSJEtIAWd0yalox" '3.69
    Private psV_10 As String = "1P5fotX0mvxu7QQnQUZtMO2_mL1J5l_qN" '3.67
    Private psV_11 As String = "18zyTW-dKI2vEwO-BC0KyXf2lyYT8nexg" '3.63
    Private psV_12 As String = "1RuX8aWr6ILrmR2jrlHLrFX68qLRQXgYU" '3.61  
    ''' <summary>
    ''' Entries with a GO label are the ones keyed under the "Go N1000" variant; the rest are keyed
    ''' under "1000/2000/3000/Street".
    ''' </summary>
    Private psP_01 As String = "1PEX3CmA7ISucOpDf8w_X_Hbhu_eA90dp" '5.00
    Private psP_02 As String = "1xuUANzlKNoUzJWzMA9s4G_V2y-cVlSdp" '6.60
    Private psP_03 As String = "1R9rwtFPPpL0rfh4FkkhesOaOzM_mKf7J" '6.61
    Private psP_04 As String = "1FmCNxYNt9UL0A1tFPNIyA2kuNoNTc6h3" '6.60 GO N1000
    Private psP_05 As String = "1J41ivxO94bDWelJq2I1gc2aC6hv0RU1d" '6.61 GO N1000
    Private psP_06 As String = "1fryfbiKVozn0L6jRJoBwkAVBDNizEpKz" '6.39
    Private psP_07 As String = "1RTraXrMzP1Q49BcMSysyOwURUHr7jpVe" '6.39 GO
    Private psP_08 As String = "1OZY5pqCMzE0QrMw8LQbhN5qL_fTwKaSI" '5.50
    Private psP_09 As String = "1YZFmrTLgL6T2Oz_kKEGRONz6RU9KzIVv" '6.00
    Private psP_10 As String = "1ccmPOy6xy3RZvu4UwllGxvcxT_7pw23N" '6.20
    Private psP_11 As String = "1BYP-8HMPryOC_t4yHUP6B8YDn6BLywEl" '6.20 GO
    Private psP_12 As String = "1KdSfRNy2B4INMJGTElCGrGfokn6yBoYo" '6.30
    Private psP_13 As String = "1fnG7S0ighXRabwqegh0MF9tCVz6p7HE5" '6.30 GO
    Private psP_14 As String = "1pBDWChsEHd8Vni-aU-S3GPxCcA2swDjk" '6.31
    Private psP_15 As String = "1Ugc3cTih53tlpxvzT7eHGG430PjVh25H" '6.31 GO
    Private psP_16 As String = "1zbVh7GWTy2pwV7o_OK3IldZVaDHcvMhk" '6.35
    Private psP_17 As String = "1fKZ_WsnMUOEn8L7FuTee9j2DzGqmTKJa" '6.35 GO
    Private psP_18 As String = "1XcjNPfbDhAnYBtJc196zKvtPqPmuHz1G" '6.36
    Private psP_19 As String = "1GEFyHjzOyn5U3Qj3nu2S6rsaiMs35OUu" '6.37
    Private psP_20 As String = "1So8aXshkCQpj6RJa27OcYPE-YTOCBu3L" '6.37 GO
    Private psP_21 As String = "1dd9pLVYl4z6DRg4nQdFLJHw6przdF_dc" '6.38
    Private psP_22 As String = "1RsXQgdaTdEf6PqkrwXOtIfe6f-jm_SDb" '6.38 GO
    ''' <summary>
    ''' Ends in "id=" so the file id can be appended directly with no separator.
    ''' </summary>
    Private URI1 As String = "https://drive.google.com/uc?export=download&confirm=yTib&id="
    ''' <summary>
    ''' Appended after the file id; each dictionary entry fixes which suffix it uses, and UUID2 is
    ''' used only by the PS5 entries from 23.01-07.00.00 through 23.01-07.60.00.
    ''' </summary>
    Private UUID1 As String = "&confirm=t&UUID1=34c04a51-539d-41e7-aa74-af1593c43ee2&at=ACjLJWkmu0IyORhLc1luNs9u33IR:1674482485367"
    Private UUID2 As String = "&confirm=t&uuid=caed0e2f-e41c-4bed-93e2-f99babb57639&at=ALgDtsyEQn6a1aUcKWf_fkBugvuh:1678281799714"
    Private UUID3 As String = "&confirm=t&uuid=29e57557-113c-4873-9f1b-4bc790f183cb&at=ALt4Tm0Ba_rf96ljFE1oxgzoOoON:1690793147911"
    ''' <summary>
    ''' Startup: makes sure the local folder tree exists, removes leftover .old executables if
    ''' present, and arms the Cleaner timer.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Paths are relative, so they resolve against the process's current directory;
        ' Directory.CreateDirectory builds missing parents, so "PS5\Full" also creates "PS5".
        ' Per-firmware subfolders below these are created later, in DownloadBtn_Click.
        Dim directories() As String = New String() {"PS5\Full", "PS5\Last", "PS5\Update", "PS4\Full", "PS4\Last", "PS4\Update", "PS3\Last", "PSV\Last", "PSP", "PSP_Go"}
        For Each dir As String In directories
            If Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If
        Next
        ' Deleted only when present, because startup must not fail on a first run where no such
        ' file exists.
        If File.Exists("LorreMex.exe.old") Then
            Call File.Delete("LorreMex.exe.old")
        End If
        If File.Exists("PS_OS.exe.old") Then
            Call File.Delete("PS_OS.exe.old")
        End If
        ' The updater executables are removed on Cleaner's first tick rather than here; that
        ' handler turns the timer off again so the cleanup runs once.
        Cleaner.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns True as soon as a response stream to the given site can be opened and False on any
    ''' exception, including DNS failure or an HTTP error status; the Using blocks dispose the
    ''' stream and client on the early Return. It runs synchronously, so the UI waits for the
    ''' request to finish or time out.
    ''' </summary>
    Public Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the Firmware list for the chosen console; only PS5 and PS4 get fixed Version
    ''' choices here, PSP gets its Version choices later from the Firmware handler, and PS3 and PSV
    ''' leave Version empty because their packages are keyed without a version. The comparisons are
    ''' late-bound Object-to-String, and an unselected combo compares equal to "".
    ''' </summary>
    Private Sub Console_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Console.SelectedIndexChanged
        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            Firmware.Items.Clear()
            Firmware.Items.Add("22.02-06.02.00")
            Firmware.Items.Add("22.02-06.50.00")
            Firmware.Items.Add("23.01-07.00.00")
            Firmware.Items.Add("23.01-07.01.00")
            Firmware.Items.Add("23.01-07.01.01")
            Firmware.Items.Add("23.01-07.20.00")
            Firmware.Items.Add("23.01-07.40.00")
            Firmware.Items.Add("23.01-07.60.00")
            Firmware.Items.Add("23.01-07.61.00")
            Firmware.Items.Add("23.02-08.00.00")
            Version.Items.Clear()
            Version.Items.Add("Full")
            Version.Items.Add("Update")
            ' Same rule as Disks_SelectedIndexChanged: preparing is allowed only when a drive is
            ' chosen and the console is not PSV.
            If Disks.SelectedItem = "" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                PrepareUSB.Enabled = False
            Else
                PrepareUSB.Enabled = True
            End If
        End If
        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            Firmware.Items.Clear()
            Firmware.Items.Add("7.51")
            Firmware.Items.Add("9.00")
            Firmware.Items.Add("9.60")
            Firmware.Items.Add("10.01")
            Firmware.Items.Add("10.50")
            Firmware.Items.Add("10.70")
            Firmware.Items.Add("10.71")
            Firmware.Items.Add("11.00")
            Version.Items.Clear()
            Version.Items.Add("Full")
            Version.Items.Add("Update")
            If Disks.SelectedItem = "" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                PrepareUSB.Enabled = False
            Else
                PrepareUSB.Enabled = True
            End If
        End If
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            Firmware.Items.Clear()
            Firmware.Items.Add("4.75")
            Firmware.Items.Add("4.76")
            Firmware.Items.Add("4.78")
            Firmware.Items.Add("4.80")
            Firmware.Items.Add("4.81")
            Firmware.Items.Add("4.82")
            Firmware.Items.Add("4.83")
            Firmware.Items.Add("4.84")
            Firmware.Items.Add("4.85")
            Firmware.Items.Add("4.86")
            Firmware.Items.Add("4.87")
            Firmware.Items.Add("4.88")
            Firmware.Items.Add("4.89")
            Firmware.Items.Add("4.90")
            Version.Items.Clear()
            If Disks.SelectedItem = "" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                PrepareUSB.Enabled = False
            Else
                PrepareUSB.Enabled = True
            End If
        End If
        ' PSP-free and PS-free branch for PSV: PrepareUSB stays off whatever the drive, since
        ' PrepareUSB_Click has no branch that copies a PSV package.
        If Console.SelectedItem = "PlayStation Vita - [PSV]" Then
            Firmware.Items.Clear()
            Firmware.Items.Add("3.60")
            Firmware.Items.Add("3.61")
            Firmware.Items.Add("3.63")
            Firmware.Items.Add("3.65")
            Firmware.Items.Add("3.67")
            Firmware.Items.Add("3.68")
            Firmware.Items.Add("3.69")
            Firmware.Items.Add("3.70")
            Firmware.Items.Add("3.71")
            Firmware.Items.Add("3.72")
            Firmware.Items.Add("3.73")
            Firmware.Items.Add("3.74")
            Version.Items.Clear()
            PrepareUSB.Enabled = False
        End If
        ' Version is cleared here and filled by Firmware_SelectedIndexChanged once a firmware is
        ' picked, because the variants offered depend on the firmware.
        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            Firmware.Items.Clear()
            Firmware.Items.Add("5.00")
            Firmware.Items.Add("5.50")
            Firmware.Items.Add("6.00")
            Firmware.Items.Add("6.20")
            Firmware.Items.Add("6.30")
            Firmware.Items.Add("6.31")
            Firmware.Items.Add("6.35")
            Firmware.Items.Add("6.36")
            Firmware.Items.Add("6.37")
            Firmware.Items.Add("6.38")
            Firmware.Items.Add("6.39")
            Firmware.Items.Add("6.60")
            Firmware.Items.Add("6.61")
            Version.Items.Clear()
            If Disks.SelectedItem = "" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                PrepareUSB.Enabled = False
            Else
                PrepareUSB.Enabled = True
            End If
        End If
        ' Firmware is editable only in manual mode; with CheckPS checked the form works from the
        ' web version check instead.
        If Console.SelectedItem <> "" AndAlso CheckPS.Checked = False Then Firmware.Enabled = True
        If Console.SelectedItem <> "" AndAlso CheckPS.Checked = True Then Firmware.Enabled = False
        ' Clearing Version.Items above also drops its selection, so Download is disabled until a
        ' version is picked again for the new console.
        If Version.SelectedItem = "" Then DownloadBtn.Enabled = False
        If Firmware.SelectedItem = "" Then Version.Enabled = False
        ' Clears the previously fetched version text and hides both check marks; Fw_Exists sets
        ' the marks again on its next tick if the package for the new selection is on disk.
        WebPs_ver.Clear()
        CheckOk.Visible = False
        Check2Ok.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the PSP variant list from the firmware and, for consoles whose packages need no
    ''' version, enables Download immediately. Firmware labels of the other consoles never match the
    ''' PSP lists, so those blocks only act for PSP.
    ''' </summary>
    Private Sub Firmware_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Firmware.SelectedIndexChanged
        If Firmware.SelectedItem <> "" Then Version.Enabled = True
        If Version.SelectedItem = "" Then DownloadBtn.Enabled = False
        ' These four firmwares only have the standard variant in the lookup table, e.g. picking
        ' 6.36 offers only "1000/2000/3000/Street", so a Go download cannot be requested for it.
        If Firmware.SelectedItem = "5.00" Or Firmware.SelectedItem = "5.50" Or Firmware.SelectedItem = "6.00" Or Firmware.SelectedItem = "6.36" Then
            Version.Items.Clear()
            Version.Items.Add("1000/2000/3000/Street")
        End If
        ' These firmwares have both a standard and a Go package; clearing first keeps the list
        ' from growing when the firmware changes more than once.
        If Firmware.SelectedItem = "6.20" Or Firmware.SelectedItem = "6.30" Or Firmware.SelectedItem = "6.31" Or Firmware.SelectedItem = "6.35" Or Firmware.SelectedItem = "6.37" Or Firmware.SelectedItem = "6.38" Or Firmware.SelectedItem = "6.39" Or Firmware.SelectedItem = "6.60" Or Firmware.SelectedItem = "6.61" Then
            Version.Items.Clear()
            Version.Items.Add("1000/2000/3000/Street")
            Version.Items.Add("Go N1000")
        End If
        ' PS3 and PSV entries are keyed with an empty version, so Version is locked and Download
        ' can start with only console and firmware chosen.
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            Version.Enabled = False
            DownloadBtn.Enabled = True
        End If
        If Console.SelectedItem = "PlayStation Vita - [PSV]" Then
            Version.Enabled = False
            DownloadBtn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Download becomes available only once a variant is picked; Firmware_SelectedIndexChanged and
    ''' the Console handler turn it off again when the choices are reset.
    ''' </summary>
    Private Sub Version_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Version.SelectedIndexChanged
        If Version.SelectedItem <> "" Then DownloadBtn.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the drive list every time it is opened, so drives attached after start appear. Each
    ''' item reads like "E:\ [Removable Disk]", and other code relies on that prefix: Mid(…,1,3)
    ''' gives "E:\" and Mid(…,1,2) gives "E:". Drive types not listed below get an empty label, e.g.
    ''' "R:\ []".
    ''' </summary>
    Private Sub Disks_DropDown(sender As Object, e As EventArgs) Handles Disks.DropDown
        Disks.Items.Clear()

        For Each d As DriveInfo In DriveInfo.GetDrives()
            Dim DType As String = ""

            If d.DriveType = DriveType.Fixed Then
                DType = "Local Disk"
            ElseIf d.DriveType = DriveType.CDRom Then
                DType = "CD-Rom drive"
            ElseIf d.DriveType = DriveType.Network Then
                DType = "Network drive"
            ElseIf d.DriveType = DriveType.Removable Then
                DType = "Removable Disk"
            ElseIf d.DriveType = DriveType.Unknown Then
                DType = "Unknown"
            End If

            Disks.Items.Add(d.Name & " [" & DType & "]")
        Next d
    End Sub

    ''' <summary>
    ''' Switches between web mode (check, download latest, open Last folder) and manual mode (pick
    ''' firmware and version); leaving web mode restores the manual controls only as far as the
    ''' current selections allow.
    ''' </summary>
    Private Sub CheckPS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPS.CheckedChanged
        If CheckPS.Checked = True Then
            WebCheckPs.Enabled = True
            DownloadPS.Enabled = True
            SetPS.Enabled = True
            Firmware.Enabled = False
            Version.Enabled = False
            DownloadBtn.Enabled = False
        End If

        If CheckPS.Checked = False Then
            WebCheckPs.Enabled = False
            DownloadPS.Enabled = False
            SetPS.Enabled = False
            If Console.SelectedItem <> "" Then Firmware.Enabled = True
            ' PS3 and PSV need no version, so with a firmware already chosen they go straight to
            ' Download; the others re-enable Version and wait for a pick.
            If Firmware.Text <> "" Then
                If Console.SelectedItem = "PlayStation 3 - [PS3]" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                    DownloadBtn.Enabled = True
                Else
                    Version.Enabled = True
                End If
            End If
            If Version.Text <> "" Then DownloadBtn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the root of the chosen drive in the shell; Mid(Disks.Text, 1, 3) takes "E:\" from an
    ''' item such as "E:\ [Removable Disk]".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Disks.Text.Length = 0 Then
            Log1.Text = "Please select drive first !!!"
            Exit Sub
        End If

        Dim UsbPath As String

        UsbPath = Mid(Disks.Text, 1, 3)

        Call Process.Start(UsbPath)

        Log1.Text = "Opening..."
    End Sub

    ''' <summary>
    ''' Fetches a text file holding the current firmware version for the chosen console and shows it
    ''' in WebPs_ver. When CheckForInternetConnection returns False nothing further happens and the
    ''' log keeps "Checking..".
    ''' </summary>
    Private Sub WebCheckPs_Click(sender As Object, e As EventArgs) Handles WebCheckPs.Click
        If String.IsNullOrEmpty(Console.Text) Then
            Log1.Text = "Please select console first !!"
            Exit Sub
        End If

        Log1.Text = "Checking.."

        If CheckForInternetConnection() = True Then
            Dim Uri As String = String.Empty

            ' PSP has no version file, so the branch reports that and shows "---" instead of
            ' making a request.
            Select Case Console.SelectedItem
                Case "PlayStation Portable - [PSP]"
                    Log1.Text = "Not support !!"
                    WebPs_ver.Text = "---"
                    Exit Sub
                Case "PlayStation Vita - [PSV]"
                    Uri = "http://consoletools.example/PS_OS/psV_ver.txt"
                Case "PlayStation 3 - [PS3]"
                    Uri = "http://consoletools.example/PS_OS/ps3_ver.txt"
                Case "PlayStation 4 - [PS4]"
                    Uri = "http://consoletools.example/PS_OS/ps4_ver.txt"
                Case "PlayStation 5 - [PS5]"
                    Uri = "http://consoletools.example/PS_OS/ps5_ver.txt"
            End Select

            Try
                Using Client = New WebClient()
                    ' The downloaded text goes straight into WebPs_ver, which also raises its
                    ' TextChanged handler.
                    WebPs_ver.Text = Client.DownloadString(Uri)
                End Using
            Catch
                Log1.Text = "Server error !!"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the local folder of the chosen console; with no console selected Ps stays empty and
    ''' only the log message changes.
    ''' </summary>
    Private Sub OpenBtn_Click(sender As Object, e As EventArgs) Handles OpenBtn.Click
        Dim Ps As String = ""
        Select Case Console.SelectedItem
            Case "PlayStation 5 - [PS5]"
                Ps = "PS5\"
            Case "PlayStation 4 - [PS4]"
                Ps = "PS4\"
            Case "PlayStation 3 - [PS3]"
                Ps = "PS3\"
            Case "PlayStation Vita - [PSV]"
                Ps = "PSV\"
            Case "PlayStation Portable - [PSP]"
                Ps = "PSP\"
        End Select
        If Ps <> "" Then
            Call Process.Start(Ps)

            Log1.Text = "Opening.."
        Else
            Log1.Text = "Please select console first !!"
        End If
    End Sub

    ''' <summary>
    ''' Downloads the current firmware for the chosen console: a small text file on the server holds
    ''' the package URL, and that URL is then downloaded asynchronously into the console's Last
    ''' folder under the fixed package name. Progress and completion arrive through ProgChanged and
    ''' OnDownloadComplete, which also restores the controls.
    ''' </summary>
    Private Sub DownloadPS_Click(sender As Object, e As EventArgs) Handles DownloadPS.Click
        If Console.Text = "" Then
            Log1.Text = "Please select console first !!"
            Exit Sub
        End If

        Log1.Text = "Checking.."

        If CheckForInternetConnection() = True Then
            Dim Client As New WebClient
            AddHandler Client.DownloadFileCompleted, AddressOf OnDownloadComplete
            AddHandler Client.DownloadProgressChanged, AddressOf ProgChanged

            Try
                If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
                    Log1.Text = "Download not support!!"
                    WebPs_ver.Text = "---"
                End If
                If Console.SelectedItem = "PlayStation Vita - [PSV]" Then
                    ' The whole response body is used as the URL; a malformed value makes New Uri
                    ' throw, which the inner Try reports as a file error rather than a server
                    ' error.
                    Dim latestUrl As String = Client.DownloadString("http://consoletools.example/PS_OS/PSV_F.txt")
                    Log1.Text = "Downloading file, please wait.."
                    Try
                        ' The target is absolute under appPath; the PSV\Last folder it writes into
                        ' is one created in Form1_Load.
                        Client.DownloadFileAsync(New Uri(latestUrl), appPath & "\PSV\Last\PSVUPDAT.PUP")
                    Catch
                        Log1.Text = "File error !!"
                    End Try
                End If
                If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
                    Dim latestUrl As String = Client.DownloadString("http://consoletools.example/PS_OS/PS3_F.txt")
                    Log1.Text = "Downloading file, please wait.."
                    Try
                        Client.DownloadFileAsync(New Uri(latestUrl), appPath & "\PS3\Last\PS3UPDAT.PUP")
                    Catch
                        Log1.Text = "File error !!"
                    End Try
                End If
                If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
                    Dim latestUrl As String = Client.DownloadString("http://consoletools.example/PS_OS/PS4_F.txt")
                    Log1.Text = "Downloading file, please wait.."
                    Try
                        Client.DownloadFileAsync(New Uri(latestUrl), appPath & "\PS4\Last\PS4UPDATE.PUP")
                    Catch
                        Log1.Text = "File error !!"
                    End Try
                End If
                If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
                    Dim latestUrl As String = Client.DownloadString("http://consoletools.example/PS_OS/PS5_F.txt")
                    Log1.Text = "Downloading file, please wait.."
                    Try
                        Client.DownloadFileAsync(New Uri(latestUrl), appPath & "\PS5\Last\PS5UPDATE.PUP")
                    Catch ex As Exception
                        Log1.Text = "File error !!"
                    End Try
                End If
            Catch
                Log1.Text = "Server error !!"
            End Try
            Client.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, since WebClient raises async events on the context that started the
    ''' download. Bytes are shown in MiB: 52,428,800 received of 104,857,600 gives "Downloading:
    ''' 50.00 MB's / 100.00 MB's" at 50%.
    ''' </summary>
    Private Sub ProgChanged(sender As Object, e As DownloadProgressChangedEventArgs)
        ProgressBar1.Value = e.ProgressPercentage
        ProgPrec.Text = "[ " & e.ProgressPercentage.ToString() & "% ]"

        Log1.Text = "Downloading:  " & String.Format("{0} MB's / {1} MB's", (e.BytesReceived / 1024D / 1024D).ToString("0.00"), (e.TotalBytesToReceive / 1024D / 1024D).ToString("0.00"))
    End Sub

    ''' <summary>
    ''' Shared completion handler for both download buttons: success means neither cancelled nor
    ''' failed, and either way the controls locked by StartDownload_Click are unlocked through
    ''' AbortDownload_Click.
    ''' </summary>
    Private Sub OnDownloadComplete(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        If Not e.Cancelled AndAlso e.Error Is Nothing Then
            Log1.Text = "Download success"
        Else
            Log1.Text = "Download Fail !!"
        End If
        AbortDownload_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Checks a version text file on the server and, if its text compares greater than
    ''' GlobalVariables.appVer, downloads the updater executable synchronously and arms T_Update to
    ''' launch it; otherwise, or on any error, the prepare controls are unlocked again. The marquee
    ''' style signals the wait while the call blocks the UI thread.
    ''' </summary>
    Private Sub Updater_Click(sender As Object, e As EventArgs) Handles Updater.Click
        ProgressBar1.Style = ProgressBarStyle.Marquee
        PrepareTool.Enabled = False
        DownloadTool.Enabled = False
        Log1.Text = "Checking update.."
        Dim Client As New WebClient
        Try
            Dim latestVersion As String = Client.DownloadString("http://consoletools.example/PS_OS/latestVersion.txt")
            If latestVersion > GlobalVariables.appVer Then
                Client.DownloadFile("https://consoletools.example/PS_OS/Updater_PS.exe", String.Format("{0}\Updater_PS.exe", appPath))
                Log1.Text = String.Format("Downloading Updater: v{0}...", latestVersion)
                ' The launch is left to the timer's tick, so this handler returns and the log text
                ' is shown before the updater starts.
                T_Update.Enabled = True
            Else
                Log1.Text = "You are using the latest version !!"
                AbortPrepare_Click(Nothing, Nothing)
                PrepareTool.Enabled = True
            End If
        Catch
            Log1.Text = "Server error !!"
            AbortPrepare_Click(Nothing, Nothing)
            PrepareTool.Enabled = True
        End Try
        Client.Dispose()
    End Sub

    ''' <summary>
    ''' One-shot: disabled first so it fires once, then starts the downloaded updater and ends every
    ''' running process whose name equals the literal in the check.
    ''' </summary>
    Private Sub T_Update_Tick(sender As Object, e As EventArgs) Handles T_Update.Tick
        T_Update.Enabled = False
        Process.Start(String.Format("{0}\Updater_PS.exe", appPath))
        For Each R In Process.GetProcesses
            If R.ProcessName = "LorreMex" Then
                R.Kill()
            End If
        Next
        ProgressBar1.Style = ProgressBarStyle.Blocks
    End Sub

    ''' <summary>
    ''' Locks the controls, works out the file name and local folder from the selections, looks up
    ''' the Drive URL for the (console, firmware, version) triple, and starts an async download.
    ''' Example: PS4, 9.60, Update saves to appPath\PS4\Update\9.60\PS4UPDATE.PUP from URI1 &amp;
    ''' ps4_Update_02 &amp; UUID1. OnDownloadComplete later unlocks the controls.
    ''' </summary>
    Private Sub DownloadBtn_Click(sender As Object, e As EventArgs) Handles DownloadBtn.Click
        Log1.Text = "Checking file.."
        StartDownload_Click(Nothing, Nothing)
        Dim Client As New WebClient
        AddHandler Client.DownloadFileCompleted, AddressOf OnDownloadComplete
        AddHandler Client.DownloadProgressChanged, AddressOf ProgChanged
        Dim Files As String = ""
        ' File names per console are the names PrepareUSB_Click, the workers and Fw_Exists look
        ' for, so changing one here means changing all of them.
        Select Case Console.SelectedItem
            Case "PlayStation 5 - [PS5]"
                Files = "PS5UPDATE.PUP"
            Case "PlayStation 4 - [PS4]"
                Files = "PS4UPDATE.PUP"
            Case "PlayStation 3 - [PS3]"
                Files = "PS3UPDAT.PUP"
            Case "PlayStation Vita - [PSV]"
                Files = "PSVUPDAT.PUP"
            Case "PlayStation Portable - [PSP]"
                Files = "EBOOT.PBP"
        End Select

        Dim downloadPath As String = ""
        Select Case Console.SelectedItem
            Case "PlayStation 5 - [PS5]"
                ' Layout is console\variant\firmware, e.g. "PS5\Full\23.01-07.20.00"; the workers
                ' copy from exactly this shape of path.
                downloadPath = String.Format("PS5\{0}\{1}", Version.Text, Firmware.Text)
            Case "PlayStation 4 - [PS4]"
                downloadPath = String.Format("PS4\{0}\{1}", Version.Text, Firmware.Text)
            Case "PlayStation 3 - [PS3]"
                downloadPath = String.Format("PS3\{0}", Firmware.Text)
            Case "PlayStation Vita - [PSV]"
                downloadPath = String.Format("PSV\{0}", Firmware.Text)
            Case "PlayStation Portable - [PSP]"
                ' Go packages go into a separate tree: PSP, Go N1000, 6.30 gives "PSP_Go\6.30",
                ' while the standard variant gives "PSP\6.30".
                downloadPath = String.Format("PSP{0}\{1}", If(Version.SelectedItem = "Go N1000", "_Go", ""), Firmware.Text)
        End Select
        ' Created relative to the current directory while the download below writes under appPath;
        ' the two refer to the same folder when the process runs with its startup folder as
        ' working directory.
        If Not Directory.Exists(downloadPath) Then
            Directory.CreateDirectory(downloadPath)
        End If

        ' Built on each click; tuple keys compare by value, so a key matches only when all three
        ' strings match exactly, including the combo texts' spelling and spacing. PS3 and PSV keys
        ' carry an empty version.
        Dim dictionary As New Dictionary(Of (String, String, String), String) From {
            {("PlayStation 5 - [PS5]", "22.02-06.02.00", "Full"), URI1 & ps5_Full_01 & UUID1},
            {("PlayStation 5 - [PS5]", "22.02-06.02.00", "Update"), URI1 & ps5_Update_01 & UUID1},
            {("PlayStation 5 - [PS5]", "22.02-06.50.00", "Full"), URI1 & ps5_Full_02 & UUID1},
            {("PlayStation 5 - [PS5]", "22.02-06.50.00", "Update"), URI1 & ps5_Update_02 & UUID1},
            {("PlayStation 5 - [PS5]", "23.01-07.00.00", "Full"), URI1 & ps5_Full_03 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.00.00", "Update"), URI1 & ps5_Update_03 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.01.00", "Full"), URI1 & ps5_Full_04 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.01.00", "Update"), URI1 & ps5_Update_04 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.01.01", "Full"), URI1 & ps5_Full_05 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.01.01", "Update"), URI1 & ps5_Update_05 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.20.00", "Full"), URI1 & ps5_Full_06 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.20.00", "Update"), URI1 & ps5_Update_06 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.40.00", "Full"), URI1 & ps5_Full_07 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.40.00", "Update"), URI1 & ps5_Update_07 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.60.00", "Full"), URI1 & ps5_Full_08 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.60.00", "Update"), URI1 & ps5_Update_08 & UUID2},
            {("PlayStation 5 - [PS5]", "23.01-07.61.00", "Full"), URI1 & ps5_Full_09 & UUID1},
            {("PlayStation 5 - [PS5]", "23.01-07.61.00", "Update"), URI1 & ps5_Update_09 & UUID1},
            {("PlayStation 5 - [PS5]", "23.02-08.00.00", "Full"), URI1 & ps5_Full_10 & UUID1},
            {("PlayStation 5 - [PS5]", "23.02-08.00.00", "Update"), URI1 & ps5_Update_10 & UUID1},
            {("PlayStation 4 - [PS4]", "9.00", "Full"), URI1 & ps4_Full_01 & UUID1},
            {("PlayStation 4 - [PS4]", "9.00", "Update"), URI1 & ps4_Update_01 & UUID1},
            {("PlayStation 4 - [PS4]", "9.60", "Full"), URI1 & ps4_Full_02 & UUID1},
            {("PlayStation 4 - [PS4]", "9.60", "Update"), URI1 & ps4_Update_02 & UUID1},
            {("PlayStation 4 - [PS4]", "10.01", "Full"), URI1 & ps4_Full_03 & UUID1},
            {("PlayStation 4 - [PS4]", "10.01", "Update"), URI1 & ps4_Update_03 & UUID1},
            {("PlayStation 4 - [PS4]", "7.51", "Full"), URI1 & ps4_Full_04 & UUID1},
            {("PlayStation 4 - [PS4]", "7.51", "Update"), URI1 & ps4_Update_04 & UUID1},
            {("PlayStation 4 - [PS4]", "10.50", "Full"), URI1 & ps4_Full_05 & UUID1},
            {("PlayStation 4 - [PS4]", "10.50", "Update"), URI1 & ps4_Update_05 & UUID1},
            {("PlayStation 4 - [PS4]", "10.70", "Full"), URI1 & ps4_Full_06 & UUID1},
            {("PlayStation 4 - [PS4]", "10.70", "Update"), URI1 & ps4_Update_06 & UUID1},
            {("PlayStation 4 - [PS4]", "10.71", "Full"), URI1 & ps4_Full_07 & UUID1},
            {("PlayStation 4 - [PS4]", "10.71", "Update"), URI1 & ps4_Update_07 & UUID1},
            {("PlayStation 4 - [PS4]", "11.00", "Full"), URI1 & ps4_Full_08 & UUID1},
            {("PlayStation 4 - [PS4]", "11.00", "Update"), URI1 & ps4_Update_08 & UUID1},
            {("PlayStation 3 - [PS3]", "4.87", ""), URI1 & ps3_01 & UUID1},
            {("PlayStation 3 - [PS3]", "4.88", ""), URI1 & ps3_02 & UUID1},
            {("PlayStation 3 - [PS3]", "4.89", ""), URI1 & ps3_03 & UUID1},
            {("PlayStation 3 - [PS3]", "4.90", ""), URI1 & ps3_04 & UUID1},
            {("PlayStation 3 - [PS3]", "4.80", ""), URI1 & ps3_11 & UUID1},
            {("PlayStation 3 - [PS3]", "4.81", ""), URI1 & ps3_10 & UUID1},
            {("PlayStation 3 - [PS3]", "4.82", ""), URI1 & ps3_09 & UUID1},
            {("PlayStation 3 - [PS3]", "4.83", ""), URI1 & ps3_08 & UUID1},
            {("PlayStation 3 - [PS3]", "4.84", ""), URI1 & ps3_07 & UUID1},
            {("PlayStation 3 - [PS3]", "4.85", ""), URI1 & ps3_06 & UUID1},
            {("PlayStation 3 - [PS3]", "4.86", ""), URI1 & ps3_05 & UUID1},
            {("PlayStation 3 - [PS3]", "4.78", ""), URI1 & ps3_12 & UUID1},
            {("PlayStation 3 - [PS3]", "4.76", ""), URI1 & ps3_13 & UUID1},
            {("PlayStation 3 - [PS3]", "4.75", ""), URI1 & ps3_14 & UUID1},
            {("PlayStation Vita - [PSV]", "3.73", ""), URI1 & psV_01 & UUID1},
            {("PlayStation Vita - [PSV]", "3.74", ""), URI1 & psV_02 & UUID1},
            {("PlayStation Vita - [PSV]", "3.60", ""), URI1 & psV_03 & UUID1},
            {("PlayStation Vita - [PSV]", "3.65", ""), URI1 & psV_04 & UUID1},
            {("PlayStation Vita - [PSV]", "3.68", ""), URI1 & psV_05 & UUID1},
            {("PlayStation Vita - [PSV]", "3.72", ""), URI1 & psV_06 & UUID1},
            {("PlayStation Vita - [PSV]", "3.71", ""), URI1 & psV_07 & UUID1},
            {("PlayStation Vita - [PSV]", "3.70", ""), URI1 & psV_08 & UUID1},
            {("PlayStation Vita - [PSV]", "3.69", ""), URI1 & psV_09 & UUID1},
            {("PlayStation Vita - [PSV]", "3.67", ""), URI1 & psV_10 & UUID1},
            {("PlayStation Vita - [PSV]", "3.63", ""), URI1 & psV_11 & UUID1},
            {("PlayStation Vita - [PSV]", "3.61", ""), URI1 & psV_12 & UUID1},
            {("PlayStation Portable - [PSP]", "5.00", "1000/2000/3000/Street"), URI1 & psP_01 & UUID1},
            {("PlayStation Portable - [PSP]", "6.60", "1000/2000/3000/Street"), URI1 & psP_02 & UUID1},
            {("PlayStation Portable - [PSP]", "6.61", "1000/2000/3000/Street"), URI1 & psP_03 & UUID1},
            {("PlayStation Portable - [PSP]", "6.60", "Go N1000"), URI1 & psP_04 & UUID1},
            {("PlayStation Portable - [PSP]", "6.61", "Go N1000"), URI1 & psP_05 & UUID1},
            {("PlayStation Portable - [PSP]", "6.39", "1000/2000/3000/Street"), URI1 & psP_06 & UUID1},
            {("PlayStation Portable - [PSP]", "6.39", "Go N1000"), URI1 & psP_07 & UUID1},
            {("PlayStation Portable - [PSP]", "5.50", "1000/2000/3000/Street"), URI1 & psP_08 & UUID1},
            {("PlayStation Portable - [PSP]", "6.00", "1000/2000/3000/Street"), URI1 & psP_09 & UUID1},
            {("PlayStation Portable - [PSP]", "6.20", "1000/2000/3000/Street"), URI1 & psP_10 & UUID1},
            {("PlayStation Portable - [PSP]", "6.20", "Go N1000"), URI1 & psP_11 & UUID1},
            {("PlayStation Portable - [PSP]", "6.30", "1000/2000/3000/Street"), URI1 & psP_12 & UUID1},
            {("PlayStation Portable - [PSP]", "6.30", "Go N1000"), URI1 & psP_13 & UUID1},
            {("PlayStation Portable - [PSP]", "6.31", "1000/2000/3000/Street"), URI1 & psP_14 & UUID1},
            {("PlayStation Portable - [PSP]", "6.31", "Go N1000"), URI1 & psP_15 & UUID1},
            {("PlayStation Portable - [PSP]", "6.35", "1000/2000/3000/Street"), URI1 & psP_16 & UUID1},
            {("PlayStation Portable - [PSP]", "6.35", "Go N1000"), URI1 & psP_17 & UUID1},
            {("PlayStation Portable - [PSP]", "6.36", "1000/2000/3000/Street"), URI1 & psP_18 & UUID1},
            {("PlayStation Portable - [PSP]", "6.37", "1000/2000/3000/Street"), URI1 & psP_19 & UUID1},
            {("PlayStation Portable - [PSP]", "6.37", "Go N1000"), URI1 & psP_20 & UUID1},
            {("PlayStation Portable - [PSP]", "6.38", "1000/2000/3000/Street"), URI1 & psP_21 & UUID1},
            {("PlayStation Portable - [PSP]", "6.38", "Go N1000"), URI1 & psP_22 & UUID1}
        }

        Dim uri As String = ""

        ' The exact triple is tried first; when Version has no selection (PS3, PSV) that lookup
        ' misses and the second one retries with the empty version those entries use. If neither
        ' matches, no download starts.
        If dictionary.TryGetValue((CStr(Console.SelectedItem), CStr(Firmware.SelectedItem), CStr(Version.SelectedItem)), uri) Then
            Log1.Text = "Downloading file, please wait.."
            Client.DownloadFileAsync(New Uri(uri), $"{appPath}\{downloadPath}\{Files}")
        ElseIf dictionary.TryGetValue((CStr(Console.SelectedItem), CStr(Firmware.SelectedItem), ""), uri) Then
            Client.DownloadFileAsync(New Uri(uri), $"{appPath}\{downloadPath}\{Files}")
        End If
        Client.Dispose()
    End Sub

    ''' <summary>
    ''' Also called by AbortPrepare_Click to restore the button after a prepare attempt; preparing
    ''' needs a chosen drive and a console other than PSV.
    ''' </summary>
    Private Sub Disks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Disks.SelectedIndexChanged
        If Disks.SelectedItem = "" Or Console.SelectedItem = "PlayStation Vita - [PSV]" Then
            PrepareUSB.Enabled = False
        Else
            PrepareUSB.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the drive and console, locks the controls, optionally formats the drive, then for
    ''' the chosen console ensures the update directory exists on the drive and that the local
    ''' package is present before starting that console's worker. The worker starts only in manual
    ''' mode (CheckPS unchecked); its completion handler unlocks the controls.
    ''' </summary>
    Private Sub PrepareUSB_Click(sender As Object, e As EventArgs) Handles PrepareUSB.Click
        ProgPrec.Text = "[ 0% ]"
        If Disks.Text.Length = 0 Then
            Log1.Text = "Please select drive first !!"
            Exit Sub
        End If
        If Console.Text = "" Then
            Log1.Text = "Please select Console first !!"
            AbortPrepare_Click(Nothing, Nothing)
            Exit Sub
        End If

        ' From here on, every exit path must end in AbortPrepare_Click or a worker's completion
        ' handler, or the tool buttons stay disabled.
        StartPrepare_Click(Nothing, Nothing)
        'Disk format process
        If formatFat.Checked = True Then
            Log1.Text = "Formating..."
            Dim fatProc As Process = New Process()
            Dim fatInfo As ProcessStartInfo = New ProcessStartInfo()
            fatInfo.FileName = "format.com"
            ' Example arguments for "E:\ [Removable Disk]": "E: /fs:FAT32 /v:PlayStation /q ", a
            ' quick FAT32 format with that volume label.
            fatInfo.Arguments = Mid(Disks.Text, 1, 2) & " /fs:FAT32 /v:PlayStation /q "
            fatInfo.UseShellExecute = False
            fatInfo.CreateNoWindow = True
            fatInfo.RedirectStandardOutput = True
            fatInfo.RedirectStandardInput = True
            fatProc.StartInfo = fatInfo
            fatProc.Start()
            ' Sends Enter to answer format's confirmation prompt through the redirected input;
            ' WaitForExit then blocks the UI thread until formatting finishes so the directory
            ' steps below run on the formatted drive.
            fatProc.StandardInput.Write(vbCrLf)
            fatProc.WaitForExit()
        End If

        'Prepare disk for PS5
        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            If Firmware.Text = "" Then
                Log1.Text = "Please select Firmware !!"
                AbortPrepare_Click(Nothing, Nothing)
            ElseIf Version.Text = "" Then
                Log1.Text = "Please select Version !!"
                AbortPrepare_Click(Nothing, Nothing)
            ElseIf Directory.Exists(Mid(Disks.Text, 1, 3) & "PS5\UPDATE\") Then
                ' Same relative path DownloadBtn_Click used, e.g.
                ' "PS5\Full\23.01-07.20.00\PS5UPDATE.PUP".
                If File.Exists($"PS5\{Version.Text}\{Firmware.Text}\PS5UPDATE.PUP") Then
                    If CheckPS.Checked = False Then PS5Work.RunWorkerAsync()
                Else
                    Log1.Text = "Firmware file not exists, please download first !!"
                    AbortPrepare_Click(Nothing, Nothing)
                End If
            Else
                Log1.Text = "Creating directories: PS5\Update\.."
                ' The Exists check that follows, rather than an exception handler, decides between
                ' continuing and reporting a creation error.
                Directory.CreateDirectory(Mid(Disks.Text, 1, 3) & "PS5\UPDATE\")
                If Directory.Exists(Mid(Disks.Text, 1, 3) & "PS5\UPDATE\") Then
                    Log1.Text = "Creating directories: PS5\UPDATE\.. OK"
                    If File.Exists($"PS5\{Version.Text}\{Firmware.Text}\PS5UPDATE.PUP") Then
                        If CheckPS.Checked = False Then PS5Work.RunWorkerAsync()
                    Else
                        Log1.Text = "Firmware file not exists, please download first !!"
                        AbortPrepare_Click(Nothing, Nothing)
                    End If
                Else
                    Log1.Text = "Directory creation error!!"
                    AbortPrepare_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If
        End If
        'Prepare disk for PS4
        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            If Firmware.Text = "" Then
                Log1.Text = "Please select Firmware !!"
                AbortPrepare_Click(Nothing, Nothing)
            ElseIf Version.Text = "" Then
                Log1.Text = "Please select Version !!"
                AbortPrepare_Click(Nothing, Nothing)
            ElseIf Directory.Exists(Mid(Disks.Text, 1, 3) & "PS4\UPDATE\") Then
                If File.Exists($"PS4\{Version.Text}\{Firmware.Text}\PS4UPDATE.PUP") Then
                    If CheckPS.Checked = False Then PS4Work.RunWorkerAsync()
                Else
                    Log1.Text = "Firmware file not exists, please download first !!"
                    AbortPrepare_Click(Nothing, Nothing)
                End If
            Else
                Log1.Text = "Creating directories: PS4\Update\.."
                Directory.CreateDirectory(Mid(Disks.Text, 1, 3) & "PS4\UPDATE\")
                If Directory.Exists(Mid(Disks.Text, 1, 3) & "PS4\UPDATE\") Then
                    Log1.Text = "Creating directories: PS4\UPDATE\.. OK"
                    If File.Exists($"PS4\{Version.Text}\{Firmware.Text}\PS4UPDATE.PUP") Then
                        If CheckPS.Checked = False Then PS4Work.RunWorkerAsync()
                    Else
                        Log1.Text = "Firmware file not exists, please download first !!"
                        AbortPrepare_Click(Nothing, Nothing)
                    End If
                Else
                    Log1.Text = "Directory creation error!!"
                    AbortPrepare_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If
        End If
        'Prepare disk for PS3
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            If Firmware.Text = "" Then
                Log1.Text = "Please select Firmware !!"
                AbortPrepare_Click(Nothing, Nothing)
            ElseIf Directory.Exists(Mid(Disks.Text, 1, 3) & "PS3\UPDATE\") Then
                If File.Exists($"PS3\{Firmware.Text}\PS3UPDAT.PUP") Then
                    If CheckPS.Checked = False Then PS3Work.RunWorkerAsync()
                Else
                    Log1.Text = "Firmware file not exists, please download first !!"
                    AbortPrepare_Click(Nothing, Nothing)
                End If
            Else
                Log1.Text = "Creating directories: PS3\Update\.."
                Directory.CreateDirectory(Mid(Disks.Text, 1, 3) & "PS3\UPDATE\")
                If Directory.Exists(Mid(Disks.Text, 1, 3) & "PS3\UPDATE\") Then
                    Log1.Text = "Creating directories: PS3\UPDATE\.. OK"
                    If File.Exists($"PS3\{Firmware.Text}\PS3UPDAT.PUP") Then
                        If CheckPS.Checked = False Then PS3Work.RunWorkerAsync()
                    Else
                        Log1.Text = "Firmware file not exists, please download first !!"
                        AbortPrepare_Click(Nothing, Nothing)
                    End If
                Else
                    Log1.Text = "Directory creation error!!"
                    AbortPrepare_Click(Nothing, Nothing)
                    Exit Sub
                End If
            End If
        End If
        'Prepare SD for PSP
        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            If Firmware.Text = "" Then
                Log1.Text = "Please select Firmware !!"
                AbortPrepare_Click(Nothing, Nothing)
                Exit Sub
            ElseIf Version.Text = "" Then
                Log1.Text = "Please select Version !!"
                AbortPrepare_Click(Nothing, Nothing)
                Exit Sub
            ElseIf Directory.Exists(Mid(Disks.Text, 1, 3) & "PSP\GAME\UPDATE\") Then
                If Version.SelectedItem = "1000/2000/3000/Street" Then
                    If File.Exists($"PSP\{Firmware.Text}\EBOOT.PBP") Then
                        If CheckPS.Checked = False Then PSPWork.RunWorkerAsync()
                    Else
                        Log1.Text = "Firmware file not exists, please download first !!"
                        AbortPrepare_Click(Nothing, Nothing)
                    End If
                End If
                If Version.SelectedItem = "Go N1000" Then
                    If File.Exists($"PSP_Go\{Firmware.Text}\EBOOT.PBP") Then
                        If CheckPS.Checked = False Then PSPWork.RunWorkerAsync()
                    Else
                        Log1.Text = "Firmware file not exists, please download first !!"
                        AbortPrepare_Click(Nothing, Nothing)
                        Exit Sub
                    End If
                End If
            Else
                ' The standard and Go checks below are repeated from the branch above, now after
                ' the directory has been created.
                Log1.Text = "Creating directories: PSP\GAME\UPDATE\.."
                Directory.CreateDirectory(Mid(Disks.Text, 1, 3) & "PSP\GAME\UPDATE\")
                If Directory.Exists(Mid(Disks.Text, 1, 3) & "PSP\GAME\UPDATE\") Then
                    If Version.SelectedItem = "1000/2000/3000/Street" Then
                        If File.Exists($"PSP\{Firmware.Text}\EBOOT.PBP") Then
                            If CheckPS.Checked = False Then PSPWork.RunWorkerAsync()
                        Else
                            Log1.Text = "Firmware file not exists, please download first !!"
                            AbortPrepare_Click(Nothing, Nothing)
                        End If
                    End If
                    If Version.SelectedItem = "Go N1000" Then
                        If File.Exists($"PSP_Go\{Firmware.Text}\EBOOT.PBP") Then
                            If CheckPS.Checked = False Then PSPWork.RunWorkerAsync()
                        Else
                            Log1.Text = "Firmware file not exists, please download first !!"
                            AbortPrepare_Click(Nothing, Nothing)
                            Exit Sub
                        End If
                    End If
                Else
                    Log1.Text = "Directory creation error!!"
                    AbortPrepare_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread: reads the selections, copies the chosen package to
    ''' "&lt;drive&gt;PS5\UPDATE\PS5UPDATE.PUP", and routes every log update through Invoke onto the
    ''' UI thread. Any exception from FileCopy ends up in RunWorkerCompleted, which judges success
    ''' only by the target file's existence.
    ''' </summary>
    Private Sub PS5Work_DoWork(sender As Object, e As DoWorkEventArgs) Handles PS5Work.DoWork
        Dim Disk As String
        Disk = Mid(Disks.Text, 1, 3)

        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            If Version.SelectedItem = "Full" Then
                If File.Exists($"PS5\Full\{Firmware.Text}\PS5UPDATE.PUP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing USB, please wait.."
                                 End Sub, MethodInvoker))
                    ' Full and Update packages land under the same name on the drive, so only one
                    ' of them can be staged at a time.
                    FileCopy($"PS5\Full\{Firmware.Text}\PS5UPDATE.PUP", Disk & "PS5\UPDATE\PS5UPDATE.PUP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                     AbortPrepare_Click(Nothing, Nothing)
                                 End Sub, MethodInvoker))
                End If
            ElseIf Version.SelectedItem = "Update" Then
                If File.Exists($"PS5\Update\{Firmware.Text}\PS5UPDATE.PUP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing USB, please wait.."
                                 End Sub, MethodInvoker))
                    FileCopy($"PS5\Update\{Firmware.Text}\PS5UPDATE.PUP", Disk & "PS5\UPDATE\PS5UPDATE.PUP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                     AbortPrepare_Click(Nothing, Nothing)
                                 End Sub, MethodInvoker))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, including after an exception; "Done." depends only
    ''' on the target file existing, so a file already on the drive from an earlier run also counts.
    ''' Always unlocks the controls afterwards.
    ''' </summary>
    Private Sub PS5Work_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles PS5Work.RunWorkerCompleted
        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            If File.Exists(Mid(Disks.Text, 1, 3) & "PS5\UPDATE\PS5UPDATE.PUP") Then
                Log1.Text = "Done."
            Else
                Log1.Text = "Fail !!"
            End If
        End If
        AbortPrepare_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Polls for the local package matching the current selection: CheckOk is used for the consoles
    ''' with a variant (PS5, PS4, PSP) and Check2Ok for those without (PS3, PSV). Example: PS4,
    ''' Full, 11.00 shows CheckOk when "PS4\Full\11.00\PS4UPDATE.PUP" exists.
    ''' </summary>
    Private Sub Fw_Exists_Tick(sender As Object, e As EventArgs) Handles Fw_Exists.Tick
        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            If File.Exists($"PS5\{Version.Text}\{Firmware.Text}\PS5UPDATE.PUP") Then
                CheckOk.Visible = True
            Else
                CheckOk.Visible = False
            End If
            ' With no version chosen the path above contains an empty folder level, so the mark is
            ' forced off here regardless of that check's result.
            If Version.Text = "" Then CheckOk.Visible = False
        End If
        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            If File.Exists($"PS4\{Version.Text}\{Firmware.Text}\PS4UPDATE.PUP") Then
                CheckOk.Visible = True
            Else
                CheckOk.Visible = False
            End If
            If Version.Text = "" Then CheckOk.Visible = False
        End If
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            If File.Exists($"PS3\{Firmware.Text}\PS3UPDAT.PUP") Then
                Check2Ok.Visible = True
            Else
                Check2Ok.Visible = False
            End If
        End If
        If Console.SelectedItem = "PlayStation Vita - [PSV]" Then
            If File.Exists($"PSV\{Firmware.Text}\PSVUPDAT.PUP") Then
                Check2Ok.Visible = True
            Else
                Check2Ok.Visible = False
            End If
        End If
        ' A PSP package sits in PSP or PSP_Go depending on the variant, so the path is chosen from
        ' Version before checking.
        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            If Version.SelectedItem = "1000/2000/3000/Street" Then
                If File.Exists($"PSP\{Firmware.Text}\EBOOT.PBP") Then
                    CheckOk.Visible = True
                Else
                    CheckOk.Visible = False
                End If
            End If
            If Version.SelectedItem = "Go N1000" Then
                If File.Exists($"PSP_Go\{Firmware.Text}\EBOOT.PBP") Then
                    CheckOk.Visible = True
                Else
                    CheckOk.Visible = False
                End If
            End If
            If Version.Text = "" Then CheckOk.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Web-mode action: opens the Last folder of the chosen console. For PSP it only logs an error,
    ''' except that Go N1000 with firmware 6.30 also arms the GodMode timer.
    ''' </summary>
    Private Sub SetPS_Click(sender As Object, e As EventArgs) Handles SetPS.Click
        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            Log1.Text = "Error, not support !!"
            If Version.SelectedItem = "Go N1000" Then
                If Firmware.SelectedItem = "6.30" Then
                    GodMode.Enabled = True
                End If
            End If
        End If
        If Console.SelectedItem = "PlayStation 5 - [PS5]" Then
            Process.Start("PS5\Last\")
            Log1.Text = "Opening.."
        End If
        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            Process.Start("PS4\Last\")
            Log1.Text = "Opening.."
        End If
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            Process.Start("PS3\Last\")
            Log1.Text = "Opening.."
        End If
        If Console.SelectedItem = "PlayStation Vita - [PSV]" Then
            Process.Start("PSV\Last\")
            Log1.Text = "Opening.."
        End If
        If Console.SelectedItem = "" Then
            Log1.Text = "Please select console first !!"
        End If
    End Sub

    ''' <summary>
    ''' One-shot: makes WebPs_ver editable and starts GMOFF, which makes it read-only again on its
    ''' own first tick, so the box is editable only for one GMOFF interval.
    ''' </summary>
    Private Sub GodMode_Tick(sender As Object, e As EventArgs) Handles GodMode.Tick
        GodMode.Enabled = False
        WebPs_ver.Enabled = True
        GMOFF.Enabled = True
    End Sub

    Private Sub GMOFF_Tick(sender As Object, e As EventArgs) Handles GMOFF.Tick
        GMOFF.Enabled = False
        WebPs_ver.Enabled = False
    End Sub

    ''' <summary>
    ''' Typing the exact text "$admin" into WebPs_ver shows ADM and clears the box; the same check
    ''' also runs when WebCheckPs writes downloaded text here.
    ''' </summary>
    Private Sub WebPs_ver_TextChanged(sender As Object, e As EventArgs) Handles WebPs_ver.TextChanged
        If WebPs_ver.Text = "$admin" Then
            ADM.Show()
            WebPs_ver.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Opens the site in the default browser through the shell.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Process.Start("https://www.consoletools.example/")
    End Sub

    ''' <summary>
    ''' One-shot startup cleanup armed by Form1_Load: removes updater executables from the current
    ''' directory, deleting each only if it exists.
    ''' </summary>
    Private Sub Cleaner_Tick(sender As Object, e As EventArgs) Handles Cleaner.Tick
        Cleaner.Enabled = False
        If File.Exists("Updater_PS.exe") Then
            Call File.Delete("Updater_PS.exe")
        End If
        If File.Exists("PS_Updater_X.exe") Then
            Call File.Delete("PS_Updater_X.exe")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as PS5Work_DoWork for PS4 paths; on a missing file it only logs, because
    ''' PS4Work_RunWorkerCompleted unlocks the controls anyway.
    ''' </summary>
    Private Sub PS4Work_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PS4Work.DoWork
        Dim Disk As String
        Disk = Mid(Disks.Text, 1, 3)

        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            If Version.SelectedItem = "Full" Then
                If File.Exists($"PS4\Full\{Firmware.Text}\PS4UPDATE.PUP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing USB, please wait.."
                                 End Sub, MethodInvoker))
                    FileCopy($"PS4\Full\{Firmware.Text}\PS4UPDATE.PUP", Disk & "PS4\UPDATE\PS4UPDATE.PUP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                 End Sub, MethodInvoker))
                End If
            End If
            If Version.SelectedItem = "Update" Then
                If File.Exists($"PS4\Update\{Firmware.Text}\PS4UPDATE.PUP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing USB, please wait.."
                                 End Sub, MethodInvoker))
                    FileCopy($"PS4\Update\{Firmware.Text}\PS4UPDATE.PUP", Disk & "PS4\UPDATE\PS4UPDATE.PUP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                 End Sub, MethodInvoker))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' PS3 copies without a variant folder, from "PS3\&lt;firmware&gt;\PS3UPDAT.PUP" to
    ''' "&lt;drive&gt;PS3\UPDATE\PS3UPDAT.PUP".
    ''' </summary>
    Private Sub PS3Work_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PS3Work.DoWork
        Dim Disk As String
        Disk = Mid(Disks.Text, 1, 3)

        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            If File.Exists($"PS3\{Firmware.Text}\PS3UPDAT.PUP") Then
                Invoke(CType(Sub()
                                 Log1.Text = "Preparing USB, please wait.."
                             End Sub, MethodInvoker))
                FileCopy($"PS3\{Firmware.Text}\PS3UPDAT.PUP", Disk & "PS3\UPDATE\PS3UPDAT.PUP")
            Else
                Invoke(CType(Sub()
                                 Log1.Text = "Please download firmware file first !!"
                             End Sub, MethodInvoker))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both PSP variants copy to the same "&lt;drive&gt;PSP\GAME\UPDATE\EBOOT.PBP"; only the source
    ''' tree, PSP or PSP_Go, differs.
    ''' </summary>
    Private Sub PSPWork_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles PSPWork.DoWork
        Dim Disk As String
        Disk = Mid(Disks.Text, 1, 3)

        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            If Version.SelectedItem = "1000/2000/3000/Street" Then
                If File.Exists($"PSP\{Firmware.Text}\EBOOT.PBP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing SD, please wait.."
                                 End Sub, MethodInvoker))
                    FileCopy($"PSP\{Firmware.Text}\EBOOT.PBP", Disk & "PSP\GAME\UPDATE\EBOOT.PBP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                 End Sub, MethodInvoker))
                End If
            End If
            If Version.SelectedItem = "Go N1000" Then
                If File.Exists($"PSP_Go\{Firmware.Text}\EBOOT.PBP") Then
                    Invoke(CType(Sub()
                                     Log1.Text = "Preparing SD, please wait.."
                                 End Sub, MethodInvoker))
                    FileCopy($"PSP_Go\{Firmware.Text}\EBOOT.PBP", Disk & "PSP\GAME\UPDATE\EBOOT.PBP")
                Else
                    Invoke(CType(Sub()
                                     Log1.Text = "Please download firmware file first !!"
                                 End Sub, MethodInvoker))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same success rule as the PS5 handler: the target file's existence alone decides between
    ''' "Done." and "Fail !!".
    ''' </summary>
    Private Sub PS4Work_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PS4Work.RunWorkerCompleted
        If Console.SelectedItem = "PlayStation 4 - [PS4]" Then
            If File.Exists(Mid(Disks.Text, 1, 3) & "PS4\UPDATE\PS4UPDATE.PUP") Then
                Log1.Text = "Done."
            Else
                Log1.Text = "Fail !!"
            End If
        End If
        AbortPrepare_Click(Nothing, Nothing)
    End Sub

    Private Sub PS3Work_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PS3Work.RunWorkerCompleted
        If Console.SelectedItem = "PlayStation 3 - [PS3]" Then
            If File.Exists(Mid(Disks.Text, 1, 3) & "PS3\UPDATE\PS3UPDAT.PUP") Then
                Log1.Text = "Done."
            Else
                Log1.Text = "Fail !!"
            End If
        End If
        AbortPrepare_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Checks the single target both PSP variants are copied to, so it cannot tell which variant is
    ''' on the drive.
    ''' </summary>
    Private Sub PSPWork_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles PSPWork.RunWorkerCompleted
        If Console.SelectedItem = "PlayStation Portable - [PSP]" Then
            If File.Exists(Mid(Disks.Text, 1, 3) & "PSP\GAME\UPDATE\EBOOT.PBP") Then
                Log1.Text = "Done."
            Else
                Log1.Text = "Fail !!"
            End If
        End If
        AbortPrepare_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Undoes StartPrepare_Click; PrepareUSB is not simply re-enabled but re-evaluated through
    ''' Disks_SelectedIndexChanged, so it stays off with no drive chosen or with PSV selected.
    ''' </summary>
    Private Sub AbortPrepare_Click(sender As Object, e As EventArgs) Handles AbortPrepare.Click
        DownloadTool.Enabled = True
        ProgressBar1.Style = ProgressBarStyle.Blocks
        Updater.Enabled = True
        Disks_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Locks the tools for the duration of a prepare; the marquee style shows activity because the
    ''' copy reports no progress.
    ''' </summary>
    Private Sub StartPrepare_Click(sender As Object, e As EventArgs) Handles StartPrepare.Click
        DownloadTool.Enabled = False
        ProgressBar1.Style = ProgressBarStyle.Marquee
        Updater.Enabled = False
        PrepareUSB.Enabled = False
    End Sub

    ''' <summary>
    ''' Locks every selection control so the console, firmware and version cannot change while a
    ''' download started from them is running.
    ''' </summary>
    Private Sub StartDownload_Click(sender As Object, e As EventArgs) Handles StartDownload.Click
        PrepareTool.Enabled = False
        Updater.Enabled = False
        CheckPS.Enabled = False
        DownloadBtn.Enabled = False
        Console.Enabled = False
        Firmware.Enabled = False
        Version.Enabled = False
    End Sub

    ''' <summary>
    ''' Undoes StartDownload_Click after any download outcome; Version is re-enabled only when it
    ''' has text, so PS3 and PSV keep it locked.
    ''' </summary>
    Private Sub AbortDownload_Click(sender As Object, e As EventArgs) Handles AbortDownload.Click
        PrepareTool.Enabled = True
        Updater.Enabled = True
        CheckPS.Enabled = True
        DownloadBtn.Enabled = True
        Console.Enabled = True
        Firmware.Enabled = True
        If Version.Text <> "" Then Version.Enabled = True
    End Sub
End Class
