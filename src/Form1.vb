''' <summary>
''' Moves a fixed list of shader, texture, font and ini files between the working folder and an
''' SData store folder so that one of two file sets is active, and records which set is active in
''' SkinInstall.txt. Form1_Load reads that record and enables only the buttons that fit it. Button1
''' moves the stored set into place and writes Y, Button2 moves it back and writes N, and Button7
''' moves it back, deletes SData, overwrites Version.txt and writes SD. Button3 compares Version.txt
''' with a version text downloaded from the update server, reinstalls the set, then downloads and
''' starts an updater and ends the process. Every file path is relative, so the file handlers depend
''' on the working directory being the folder that holds shaders.dll, data and SData.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Runs when the form loads and sets the buttons from the text in SkinInstall.txt, so the
    ''' buttons match whichever file set the last action left in place. It creates the record when
    ''' it is absent, which means a first start is treated as the installed (Y) state.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim skinPath As String
        ' GetValue returns the third argument only when the key exists but lacks the named value;
        ' when the key itself is missing it returns Nothing, and Label1 then shows empty text
        ' rather than the error text. The value is only displayed here and is not used as a path
        ' anywhere in this form.
        skinPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\CytaFen", "RenegadeSkin", "ERROR SKIN NOT INSTALLED")
        ' Label1 also acts as a button: clicking it runs Label1_Click, which offers to change this
        ' path.
        Label1.Text = skinPath


        Dim installFileExists As Boolean
        ' The relative name resolves against the current working directory, as every other
        ' relative path in this form does, so starting the program from another folder makes it
        ' read and write a different record.
        installFileExists = My.Computer.FileSystem.FileExists("SkinInstall.txt")
        ' Both branches end at readState; the jump only skips the write, so an existing record is
        ' never appended to here.
        If installFileExists = True Then
            GoTo readState
        Else
            ' With append set to True, WriteAllText creates the file when it is missing, and here
            ' it is missing, so the file holds exactly "Y". The state-changing handlers Kill the
            ' file before writing for the same reason: appending N to an existing Y would give
            ' "YN", which matches no case below.
            My.Computer.FileSystem.WriteAllText("SkinInstall.txt", "Y", True)
        End If
readState:
        Dim installState As String
        ' The whole file text is compared below, so any extra character, for example Y followed by
        ' a line break from a hand edit, falls through to Case Else.
        installState = My.Computer.FileSystem.ReadAllText("SkinInstall.txt")

        Select Case installState
            ' Y is written by Button1_Click, or comes from Form1_Load creating the record, which
            ' also happens after Button3's update path deletes it; only the move-back (Button2)
            ' and self-destruct buttons stay enabled.
            Case "Y"
                Button1.Enabled = False
            ' SD is written by Button7_Click after it has deleted SData, so install, uninstall and
            ' the self-destruct button all stay disabled; Button3 and the buttons that do not
            ' touch files remain usable.
            Case "SD"
                Button1.Enabled = False
                Button2.Enabled = False
                Button7.Enabled = False
            ' Any other text, including the N written by Button2_Click, counts as uninstalled:
            ' Button2 is disabled and Button1 offers the install.
            Case Else
                Button2.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Lets the user act on the path shown in Label1.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Dim config As System.Windows.Forms.DialogResult
        ' Only Yes is acted on; No, Cancel and closing the box with its close button (which
        ' returns Cancel) leave the method with nothing changed.
        config = MessageBox.Show("Would You Like To Change The Path?", "Path Change Request", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If config = DialogResult.Yes Then
            ' Show opens Dialog1 without blocking, so Form1 stays usable while it is open and
            ' nothing here waits for or reads its result.
            Dialog1.Show()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Moves the active set out of the working folder into SData and puts the stored shaders.dll
    ''' back, the exact reverse of Button1_Click. Each path in this list must match Button1's list
    ''' one for one, and Button3 and Button7 repeat the same list, so all four must be edited
    ''' together or the next install looks for a file that was never stored.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
' Any failure jumps to error1 and stops at that file; moves already done stay done and nothing is
' rolled back, so the folders can end up split between the two sets.
On Error GoTo error1
        ' Kill raises an error when SkinInstall.txt is absent, which sends control to error1
        ' before anything has moved. Deleting first makes the append below write N alone.
        Kill("SkinInstall.txt")
        ' The record and the buttons change before any file moves, so a failure part way through
        ' still leaves the state as N with Button1 enabled.
        My.Computer.FileSystem.WriteAllText("SkinInstall.txt", "N", True)
        Button2.Enabled = False
        Button1.Enabled = True
        ' MoveFile with two arguments does not overwrite, so the active shaders.dll is first
        ' renamed to shaders.dll2, which lets it go into SData beside SData\shaders.dll without a
        ' name clash. Trace: with A active and B stored as SData\shaders.dll, after these three
        ' lines B is the active shaders.dll and A is SData\shaders.dll2.
        My.Computer.FileSystem.RenameFile("shaders.dll", "shaders.dll2")
        My.Computer.FileSystem.MoveFile("shaders.dll2", "SData\shaders.dll2")
        ' Only after the rename and the move above is the name shaders.dll free in the working
        ' folder, so this line must stay after them.
        My.Computer.FileSystem.MoveFile("SData\shaders.dll", "shaders.dll")
        ' From here each file under data goes to the same name under SData\data. The order does
        ' not matter, but a missing source or an existing target raises an error and skips every
        ' file after it.
        My.Computer.FileSystem.MoveFile("data\19_bmflare1.dds", "SData\data\19_bmflare1.dds")
        My.Computer.FileSystem.MoveFile("data\19_bmflare2.dds", "SData\data\19_bmflare2.dds")
        My.Computer.FileSystem.MoveFile("data\19_bmflare3.dds", "SData\data\19_bmflare3.dds")
        My.Computer.FileSystem.MoveFile("data\19_effect1.dds", "SData\data\19_effect1.dds")
        My.Computer.FileSystem.MoveFile("data\20spark1.dds", "SData\data\20spark1.dds")
        My.Computer.FileSystem.MoveFile("data\blue_single.dds", "SData\data\blue_single.dds")
        My.Computer.FileSystem.MoveFile("data\blue_triple.dds", "SData\data\blue_triple.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_hotwire.dds", "SData\data\c_gdi_hotwire.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd1.dds", "SData\data\c_gdi_syd1.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd2_1.dds", "SData\data\c_gdi_syd2_1.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd2_3.dds", "SData\data\c_gdi_syd2_3.dds")
        My.Computer.FileSystem.MoveFile("data\c_powersuit.dds", "SData\data\c_powersuit.dds")
        My.Computer.FileSystem.MoveFile("data\c_sakura.dds", "SData\data\c_sakura.dds")
        My.Computer.FileSystem.MoveFile("data\c_sakura_hair.dds", "SData\data\c_sakura_hair.dds")
        My.Computer.FileSystem.MoveFile("data\cubetexture_w3d.dds", "SData\data\cubetexture_w3d.dds")
        My.Computer.FileSystem.MoveFile("data\d6hud.dds", "SData\data\d6hud.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_2.dds", "SData\data\e_beam_2.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_3.dds", "SData\data\e_beam_3.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_noise.dds", "SData\data\e_beam_noise.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_noise_1.dds", "SData\data\e_beam_noise_1.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-p.dds", "SData\data\f_gm_c4-p.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-r.dds", "SData\data\f_gm_c4-r.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-t.dds", "SData\data\f_gm_c4-t.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_chng.dds", "SData\data\f_gm_chng.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_gren.dds", "SData\data\f_gm_gren.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_ionc.dds", "SData\data\f_gm_ionc.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_lsrr.dds", "SData\data\f_gm_lsrr.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_ramj.dds", "SData\data\f_gm_ramj.dds")
        My.Computer.FileSystem.MoveFile("data\font18x24bankgoth.tga", "SData\data\font18x24bankgoth.tga")
        My.Computer.FileSystem.MoveFile("data\font18x24bankgothsml.tga", "SData\data\font18x24bankgothsml.tga")
        My.Computer.FileSystem.MoveFile("data\font30x40bankgoth.tga", "SData\data\font30x40bankgoth.tga")
        My.Computer.FileSystem.MoveFile("data\gd_flor.dds", "SData\data\gd_flor.dds")
        My.Computer.FileSystem.MoveFile("data\hnd_pct_master.dds", "SData\data\hnd_pct_master.dds")
        My.Computer.FileSystem.MoveFile("data\HUD.ini", "SData\data\HUD.ini")
        My.Computer.FileSystem.MoveFile("data\hud_driverseat.dds", "SData\data\hud_driverseat.dds")
        My.Computer.FileSystem.MoveFile("data\hud_gunseat.dds", "SData\data\hud_gunseat.dds")
        My.Computer.FileSystem.MoveFile("data\hud_passseat.dds", "SData\data\hud_passseat.dds")
        My.Computer.FileSystem.MoveFile("data\ion_beam1.dds", "SData\data\ion_beam1.dds")
        My.Computer.FileSystem.MoveFile("data\map_unknown.dds", "SData\data\map_unknown.dds")
        My.Computer.FileSystem.MoveFile("data\nod_tridoor1.dds", "SData\data\nod_tridoor1.dds")
        My.Computer.FileSystem.MoveFile("data\nukefire1.dds", "SData\data\nukefire1.dds")
        My.Computer.FileSystem.MoveFile("data\p_keycrd.dds", "SData\data\p_keycrd.dds")
        My.Computer.FileSystem.MoveFile("data\p_various.dds", "SData\data\p_various.dds")
        My.Computer.FileSystem.MoveFile("data\pterm_pwr.dds", "SData\data\pterm_pwr.dds")
        My.Computer.FileSystem.MoveFile("data\pterm_pwr-b.dds", "SData\data\pterm_pwr-b.dds")
        My.Computer.FileSystem.MoveFile("data\pwr_pct_master.dds", "SData\data\pwr_pct_master.dds")
        My.Computer.FileSystem.MoveFile("data\ren_death.dds", "SData\data\ren_death.dds")
        My.Computer.FileSystem.MoveFile("data\ren_repair.dds", "SData\data\ren_repair.dds")
        My.Computer.FileSystem.MoveFile("data\\ren_shock.dds", "SData\data\ren_shock.dds")
        My.Computer.FileSystem.MoveFile("data\stealth_effect.dds", "SData\data\stealth_effect.dds")
        My.Computer.FileSystem.MoveFile("data\v_auto_d5.dds", "SData\data\v_auto_d5.dds")
        My.Computer.FileSystem.MoveFile("data\v_auto_whl.dds", "SData\data\v_auto_whl.dds")
        My.Computer.FileSystem.MoveFile("data\v_bustedglass.dds", "SData\data\v_bustedglass.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_a-10.dds", "SData\data\v_gdi_a-10.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_apc.dds", "SData\data\v_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_hcraft.dds", "SData\data\v_gdi_hcraft.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_hrvstr.dds", "SData\data\v_gdi_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_humvee.dds", "SData\data\v_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mammth.dds", "SData\data\v_gdi_mammth.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mammth_n.dds", "SData\data\v_gdi_mammth_n.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_medtnk.dds", "SData\data\v_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mrls.dds", "SData\data\v_gdi_mrls.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_orca.dds", "SData\data\v_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_transport.dds", "SData\data\v_gdi_transport.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_vhcraft.dds", "SData\data\v_gdi_vhcraft.dds")
        My.Computer.FileSystem.MoveFile("data\v_jet.dds", "SData\data\v_jet.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_apc.dds", "SData\data\v_nod_apc.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_artillery.dds", "SData\data\v_nod_artillery.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_bike.dds", "SData\data\v_nod_bike.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_buggy.dds", "SData\data\v_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_buggy_.dds", "SData\data\v_nod_buggy_.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_flame.dds", "SData\data\v_nod_flame.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_flame_n.dds", "SData\data\v_nod_flame_n.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_harvy.dds", "SData\data\v_nod_harvy.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_helicoptr.dds", "SData\data\v_nod_helicoptr.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_mgun.dds", "SData\data\v_nod_mgun.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_mgun2.dds", "SData\data\v_nod_mgun2.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_rocket.dds", "SData\data\v_nod_rocket.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_ssm.dds", "SData\data\v_nod_ssm.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_transport.dds", "SData\data\v_nod_transport.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_trnspt.dds", "SData\data\v_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_truck.dds", "SData\data\v_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodlogo.dds", "SData\data\v_nodlogo.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodlogo_t.dds", "SData\data\v_nodlogo_t.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodtank.dds", "SData\data\v_nodtank.dds")
        My.Computer.FileSystem.MoveFile("data\v_s_tank_cpy.dds", "SData\data\v_s_tank_cpy.dds")
        My.Computer.FileSystem.MoveFile("data\v_s_tank_kv.dds", "SData\data\v_s_tank_kv.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_apc.dds", "SData\data\vdx_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_humvee.dds", "SData\data\vdx_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_medtnk.dds", "SData\data\vdx_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_orca.dds", "SData\data\vdx_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_trnspt.dds", "SData\data\vdx_gdi_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_apache.dds", "SData\data\vdx_nod_apache.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_bgy_whl.dds", "SData\data\vdx_nod_bgy_whl.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_buggy.dds", "SData\data\vdx_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_hrvstr.dds", "SData\data\vdx_nod_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_trnspt.dds", "SData\data\vdx_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_truck.dds", "SData\data\vdx_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nodtank.dds", "SData\data\vdx_nodtank.dds")
        My.Computer.FileSystem.MoveFile("data\w_blubeam.dds", "SData\data\w_blubeam.dds")
        My.Computer.FileSystem.MoveFile("data\w_bluflare.dds", "SData\data\w_bluflare.dds")
        My.Computer.FileSystem.MoveFile("data\w_bluflash.dds", "SData\data\w_bluflash.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-p.dds", "SData\data\w_c4-p.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-r.dds", "SData\data\w_c4-r.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-t.dds", "SData\data\w_c4-t.dds")
        My.Computer.FileSystem.MoveFile("data\w_chng.dds", "SData\data\w_chng.dds")
        My.Computer.FileSystem.MoveFile("data\w_elecflare.dds", "SData\data\w_elecflare.dds")
        My.Computer.FileSystem.MoveFile("data\w_gren.dds", "SData\data\w_gren.dds")
        My.Computer.FileSystem.MoveFile("data\w_ionc.dds", "SData\data\w_ionc.dds")
        My.Computer.FileSystem.MoveFile("data\w_ramj.dds", "SData\data\w_ramj.dds")
        My.Computer.FileSystem.MoveFile("data\w_rocketlscrn1.dds", "SData\data\w_rocketlscrn1.dds")
        My.Computer.FileSystem.MoveFile("data\w_voltdisplay.dds", "SData\data\w_voltdisplay.dds")
        My.Computer.FileSystem.MoveFile("data\wep_pct_master.dds", "SData\data\wep_pct_master.dds")
        ' Reached only when every move above succeeded, because any failure jumps past it to
        ' error1.
        MsgBox("Uninstall Is Complete!")
        Exit Sub
' Shared report for this handler: Err holds the number and description of the call that failed.
' The handler leaves without undoing earlier moves or resetting the record.
error1:
        MsgBox("A probem was detected and Skin Manager has stopped" & vbCrLf & "Error Number" & vbCrLf & Err.Number & vbCrLf & "Error Description:" & vbCrLf & Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Moves the stored set from SData into the working folder and swaps the stored shaders.dll in,
    ''' the reverse of Button2_Click with the same file list in the opposite direction.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
' The first failing call jumps to error1; by then the record already says Y and the buttons show
' the installed state.
On Error GoTo error1
        ' Deleting the record before writing makes the appended result just Y; if the record is
        ' missing, Kill fails here and nothing moves.
        Kill("SkinInstall.txt")
        My.Computer.FileSystem.WriteAllText("SkinInstall.txt", "Y", True)
        ' Buttons switch to the installed state before any move is known to succeed.
        Button1.Enabled = False
        Button2.Enabled = True
        ' The active shaders.dll goes into SData under its plain name first, which frees the name
        ' in the working folder; the stored copy then comes back as shaders.dll2 and is renamed.
        ' Trace from the state Button2 leaves (B active, A stored as SData\shaders.dll2):
        ' afterwards A is active and B is SData\shaders.dll again.
        My.Computer.FileSystem.MoveFile("shaders.dll", "SData\shaders.dll")
        My.Computer.FileSystem.MoveFile("SData\shaders.dll2", "shaders.dll2")
        My.Computer.FileSystem.RenameFile("shaders.dll2", "shaders.dll")
        ' Each file stored under SData\data goes to the same name under data; since MoveFile does
        ' not overwrite here, a file of that name already in data makes the move fail and control
        ' goes to error1.
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare1.dds", "data\19_bmflare1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare2.dds", "data\19_bmflare2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare3.dds", "data\19_bmflare3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_effect1.dds", "data\19_effect1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\20spark1.dds", "data\20spark1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\blue_single.dds", "data\blue_single.dds")
        My.Computer.FileSystem.MoveFile("SData\data\blue_triple.dds", "data\blue_triple.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_hotwire.dds", "data\c_gdi_hotwire.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd1.dds", "data\c_gdi_syd1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd2_1.dds", "data\c_gdi_syd2_1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd2_3.dds", "data\c_gdi_syd2_3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_powersuit.dds", "data\c_powersuit.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_sakura.dds", "data\c_sakura.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_sakura_hair.dds", "data\c_sakura_hair.dds")
        My.Computer.FileSystem.MoveFile("SData\data\cubetexture_w3d.dds", "data\cubetexture_w3d.dds")
        My.Computer.FileSystem.MoveFile("SData\data\d6hud.dds", "data\d6hud.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_2.dds", "data\e_beam_2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_3.dds", "data\e_beam_3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_noise.dds", "data\e_beam_noise.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_noise_1.dds", "data\e_beam_noise_1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-p.dds", "data\f_gm_c4-p.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-r.dds", "data\f_gm_c4-r.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-t.dds", "data\f_gm_c4-t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_chng.dds", "data\f_gm_chng.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_gren.dds", "data\f_gm_gren.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_ionc.dds", "data\f_gm_ionc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_lsrr.dds", "data\f_gm_lsrr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_ramj.dds", "data\f_gm_ramj.dds")
        My.Computer.FileSystem.MoveFile("SData\data\font18x24bankgoth.tga", "data\font18x24bankgoth.tga")
        My.Computer.FileSystem.MoveFile("SData\data\font18x24bankgothsml.tga", "data\font18x24bankgothsml.tga")
        My.Computer.FileSystem.MoveFile("SData\data\font30x40bankgoth.tga", "data\font30x40bankgoth.tga")
        My.Computer.FileSystem.MoveFile("SData\data\gd_flor.dds", "data\gd_flor.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hnd_pct_master.dds", "data\hnd_pct_master.dds")
        My.Computer.FileSystem.MoveFile("SData\data\HUD.ini", "data\HUD.ini")
        My.Computer.FileSystem.MoveFile("SData\data\hud_driverseat.dds", "data\hud_driverseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hud_gunseat.dds", "data\hud_gunseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hud_passseat.dds", "data\hud_passseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ion_beam1.dds", "data\ion_beam1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\map_unknown.dds", "data\map_unknown.dds")
        My.Computer.FileSystem.MoveFile("SData\data\nod_tridoor1.dds", "data\nod_tridoor1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\nukefire1.dds", "data\nukefire1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\p_keycrd.dds", "data\p_keycrd.dds")
        My.Computer.FileSystem.MoveFile("SData\data\p_various.dds", "data\p_various.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pterm_pwr.dds", "data\pterm_pwr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pterm_pwr-b.dds", "data\pterm_pwr-b.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pwr_pct_master.dds", "data\pwr_pct_master.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ren_death.dds", "data\ren_death.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ren_repair.dds", "data\ren_repair.dds")
        My.Computer.FileSystem.MoveFile("SData\data\\ren_shock.dds", "data\ren_shock.dds")
        My.Computer.FileSystem.MoveFile("SData\data\stealth_effect.dds", "data\stealth_effect.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_auto_d5.dds", "data\v_auto_d5.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_auto_whl.dds", "data\v_auto_whl.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_bustedglass.dds", "data\v_bustedglass.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_a-10.dds", "data\v_gdi_a-10.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_apc.dds", "data\v_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_hcraft.dds", "data\v_gdi_hcraft.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_hrvstr.dds", "data\v_gdi_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_humvee.dds", "data\v_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mammth.dds", "data\v_gdi_mammth.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mammth_n.dds", "data\v_gdi_mammth_n.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_medtnk.dds", "data\v_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mrls.dds", "data\v_gdi_mrls.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_orca.dds", "data\v_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_transport.dds", "data\v_gdi_transport.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_vhcraft.dds", "data\v_gdi_vhcraft.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_jet.dds", "data\v_jet.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_apc.dds", "data\v_nod_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_artillery.dds", "data\v_nod_artillery.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_bike.dds", "data\v_nod_bike.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_buggy.dds", "data\v_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_buggy_.dds", "data\v_nod_buggy_.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_flame.dds", "data\v_nod_flame.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_flame_n.dds", "data\v_nod_flame_n.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_harvy.dds", "data\v_nod_harvy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_helicoptr.dds", "data\v_nod_helicoptr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_mgun.dds", "data\v_nod_mgun.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_mgun2.dds", "data\v_nod_mgun2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_rocket.dds", "data\v_nod_rocket.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_ssm.dds", "data\v_nod_ssm.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_transport.dds", "data\v_nod_transport.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_trnspt.dds", "data\v_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_truck.dds", "data\v_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodlogo.dds", "data\v_nodlogo.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodlogo_t.dds", "data\v_nodlogo_t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodtank.dds", "data\v_nodtank.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_s_tank_cpy.dds", "data\v_s_tank_cpy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_s_tank_kv.dds", "data\v_s_tank_kv.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_apc.dds", "data\vdx_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_humvee.dds", "data\vdx_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_medtnk.dds", "data\vdx_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_orca.dds", "data\vdx_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_trnspt.dds", "data\vdx_gdi_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_apache.dds", "data\vdx_nod_apache.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_bgy_whl.dds", "data\vdx_nod_bgy_whl.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_buggy.dds", "data\vdx_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_hrvstr.dds", "data\vdx_nod_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_trnspt.dds", "data\vdx_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_truck.dds", "data\vdx_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nodtank.dds", "data\vdx_nodtank.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_blubeam.dds", "data\w_blubeam.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_bluflare.dds", "data\w_bluflare.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_bluflash.dds", "data\w_bluflash.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-p.dds", "data\w_c4-p.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-r.dds", "data\w_c4-r.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-t.dds", "data\w_c4-t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_chng.dds", "data\w_chng.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_elecflare.dds", "data\w_elecflare.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_gren.dds", "data\w_gren.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_ionc.dds", "data\w_ionc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_ramj.dds", "data\w_ramj.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_rocketlscrn1.dds", "data\w_rocketlscrn1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_voltdisplay.dds", "data\w_voltdisplay.dds")
        My.Computer.FileSystem.MoveFile("SData\data\wep_pct_master.dds", "data\wep_pct_master.dds")
        MsgBox("Install Is Complete!")
        Exit Sub
' Same report as Button2_Click's handler; the record and buttons keep the installed state even
' though the moves stopped part way.
error1:
        MsgBox("A probem was detected and Skin Manager has stopped" & vbCrLf & "Error Number" & vbCrLf & Err.Number & vbCrLf & "Error Description:" & vbCrLf & Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' mailform opens without blocking, so this handler returns at once and Form1 stays active.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        mailform.Show()
        Exit Sub
    End Sub

    ''' <summary>
    ''' End stops the whole process at once; Dispose and Finalize are not run for open forms or
    ''' objects.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        End
    End Sub

    ''' <summary>
    ''' Compares a version text from the update server with Version.txt and, when they differ and
    ''' the user agrees, reinstalls the stored set, downloads an updater as up.exe, starts it and
    ''' ends this process. SkinMan.txt is a scratch copy of the server text and is deleted on each
    ''' way out, because DownloadFile with no overwrite argument fails when its target already
    ''' exists.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Update Button

        On Error GoTo error1



        'Check for update

        My.Computer.Network.DownloadFile("http://www.skinupdates.example/SkinMan.txt", "SkinMan.txt")

        Dim current As String

        ' Version.txt must exist: if it does not, ReadAllText raises an error and error1 reports
        ' it and removes the downloaded SkinMan.txt. After Button7 this file holds "Self
        ' Destructed", which makes the check below find a difference unless the server text is
        ' exactly that.
        current = My.Computer.FileSystem.ReadAllText("Version.txt")

        Dim update As String

        ' The downloaded text is used as is, with no number parsing; the comparison below is exact
        ' string equality, so a version of 1.2 against 1.2 followed by a line break counts as
        ' different and leads to the update prompt.
        update = My.Computer.FileSystem.ReadAllText("SkinMan.txt")

        'Compare Versions

        If update = current Then

            MsgBox("No Update Required")

            ' Removing the scratch copy here lets the next click download it again without a
            ' file-exists error.
            Kill("SkinMan.txt")

            Exit Sub

        End If

        ' Load Dialog

        Dim updateAnswer As System.Windows.Forms.DialogResult

        ' Both texts are shown as read, line breaks included. The message asks the user to close
        ' the named program, since the install below moves files it may hold open; only Yes
        ' continues.
        updateAnswer = MessageBox.Show("Your Versoin is " + current + " The Servers Version Is: " + update + ", Would you like to install? CLOSE RENEGADE", "Update Required", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

        ' Dialog Open

        If updateAnswer = DialogResult.Yes Then GoTo normalskin

        ' No, Cancel or closing the box: the scratch copy is removed and nothing else changes.
        Kill("SkinMan.txt")

        Exit Sub

' Entered only through the Yes answer above.
normalskin:
On Error Resume Next
        'Insall Skin

        Kill("up.exe")
' SkinInstall.txt is deleted and not rewritten, so Form1_Load creates it as Y on the next start,
' which matches the set moved in below.
On Error Resume Next
        Kill("SkinInstall.txt")
        ' Buttons are set to the installed state even though the process ends below; this only
        ' matters if a later step fails and error1 returns to the form.
        Button1.Enabled = False
        Button2.Enabled = True
On Error Resume Next
        ' Same shaders.dll swap and file list as Button1_Click, so it must be kept in step with
        ' that method and with Button2_Click. Because errors are skipped, a swap whose first step
        ' fails still tries the next two steps.
        My.Computer.FileSystem.MoveFile("shaders.dll", "SData\shaders.dll")
        My.Computer.FileSystem.MoveFile("SData\shaders.dll2", "shaders.dll2")
        My.Computer.FileSystem.RenameFile("shaders.dll2", "shaders.dll")
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare1.dds", "data\19_bmflare1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare2.dds", "data\19_bmflare2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_bmflare3.dds", "data\19_bmflare3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\19_effect1.dds", "data\19_effect1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\20spark1.dds", "data\20spark1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\blue_single.dds", "data\blue_single.dds")
        My.Computer.FileSystem.MoveFile("SData\data\blue_triple.dds", "data\blue_triple.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_hotwire.dds", "data\c_gdi_hotwire.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd1.dds", "data\c_gdi_syd1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd2_1.dds", "data\c_gdi_syd2_1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_gdi_syd2_3.dds", "data\c_gdi_syd2_3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_powersuit.dds", "data\c_powersuit.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_sakura.dds", "data\c_sakura.dds")
        My.Computer.FileSystem.MoveFile("SData\data\c_sakura_hair.dds", "data\c_sakura_hair.dds")
        My.Computer.FileSystem.MoveFile("SData\data\cubetexture_w3d.dds", "data\cubetexture_w3d.dds")
        My.Computer.FileSystem.MoveFile("SData\data\d6hud.dds", "data\d6hud.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_2.dds", "data\e_beam_2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_3.dds", "data\e_beam_3.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_noise.dds", "data\e_beam_noise.dds")
        My.Computer.FileSystem.MoveFile("SData\data\e_beam_noise_1.dds", "data\e_beam_noise_1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-p.dds", "data\f_gm_c4-p.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-r.dds", "data\f_gm_c4-r.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_c4-t.dds", "data\f_gm_c4-t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_chng.dds", "data\f_gm_chng.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_gren.dds", "data\f_gm_gren.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_ionc.dds", "data\f_gm_ionc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_lsrr.dds", "data\f_gm_lsrr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\f_gm_ramj.dds", "data\f_gm_ramj.dds")
        My.Computer.FileSystem.MoveFile("SData\data\font18x24bankgoth.tga", "data\font18x24bankgoth.tga")
        My.Computer.FileSystem.MoveFile("SData\data\font18x24bankgothsml.tga", "data\font18x24bankgothsml.tga")
        My.Computer.FileSystem.MoveFile("SData\data\font30x40bankgoth.tga", "data\font30x40bankgoth.tga")
        My.Computer.FileSystem.MoveFile("SData\data\gd_flor.dds", "data\gd_flor.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hnd_pct_master.dds", "data\hnd_pct_master.dds")
        My.Computer.FileSystem.MoveFile("SData\data\HUD.ini", "data\HUD.ini")
        My.Computer.FileSystem.MoveFile("SData\data\hud_driverseat.dds", "data\hud_driverseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hud_gunseat.dds", "data\hud_gunseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\hud_passseat.dds", "data\hud_passseat.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ion_beam1.dds", "data\ion_beam1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\map_unknown.dds", "data\map_unknown.dds")
        My.Computer.FileSystem.MoveFile("SData\data\nod_tridoor1.dds", "data\nod_tridoor1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\nukefire1.dds", "data\nukefire1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\p_keycrd.dds", "data\p_keycrd.dds")
        My.Computer.FileSystem.MoveFile("SData\data\p_various.dds", "data\p_various.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pterm_pwr.dds", "data\pterm_pwr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pterm_pwr-b.dds", "data\pterm_pwr-b.dds")
        My.Computer.FileSystem.MoveFile("SData\data\pwr_pct_master.dds", "data\pwr_pct_master.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ren_death.dds", "data\ren_death.dds")
        My.Computer.FileSystem.MoveFile("SData\data\ren_repair.dds", "data\ren_repair.dds")
        My.Computer.FileSystem.MoveFile("SData\data\\ren_shock.dds", "data\ren_shock.dds")
        My.Computer.FileSystem.MoveFile("SData\data\stealth_effect.dds", "data\stealth_effect.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_auto_d5.dds", "data\v_auto_d5.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_auto_whl.dds", "data\v_auto_whl.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_bustedglass.dds", "data\v_bustedglass.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_a-10.dds", "data\v_gdi_a-10.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_apc.dds", "data\v_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_hcraft.dds", "data\v_gdi_hcraft.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_hrvstr.dds", "data\v_gdi_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_humvee.dds", "data\v_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mammth.dds", "data\v_gdi_mammth.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mammth_n.dds", "data\v_gdi_mammth_n.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_medtnk.dds", "data\v_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_mrls.dds", "data\v_gdi_mrls.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_orca.dds", "data\v_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_transport.dds", "data\v_gdi_transport.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_gdi_vhcraft.dds", "data\v_gdi_vhcraft.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_jet.dds", "data\v_jet.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_apc.dds", "data\v_nod_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_artillery.dds", "data\v_nod_artillery.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_bike.dds", "data\v_nod_bike.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_buggy.dds", "data\v_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_buggy_.dds", "data\v_nod_buggy_.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_flame.dds", "data\v_nod_flame.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_flame_n.dds", "data\v_nod_flame_n.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_harvy.dds", "data\v_nod_harvy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_helicoptr.dds", "data\v_nod_helicoptr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_mgun.dds", "data\v_nod_mgun.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_mgun2.dds", "data\v_nod_mgun2.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_rocket.dds", "data\v_nod_rocket.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_ssm.dds", "data\v_nod_ssm.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_transport.dds", "data\v_nod_transport.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_trnspt.dds", "data\v_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nod_truck.dds", "data\v_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodlogo.dds", "data\v_nodlogo.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodlogo_t.dds", "data\v_nodlogo_t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_nodtank.dds", "data\v_nodtank.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_s_tank_cpy.dds", "data\v_s_tank_cpy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\v_s_tank_kv.dds", "data\v_s_tank_kv.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_apc.dds", "data\vdx_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_humvee.dds", "data\vdx_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_medtnk.dds", "data\vdx_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_orca.dds", "data\vdx_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_gdi_trnspt.dds", "data\vdx_gdi_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_apache.dds", "data\vdx_nod_apache.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_bgy_whl.dds", "data\vdx_nod_bgy_whl.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_buggy.dds", "data\vdx_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_hrvstr.dds", "data\vdx_nod_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_trnspt.dds", "data\vdx_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nod_truck.dds", "data\vdx_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("SData\data\vdx_nodtank.dds", "data\vdx_nodtank.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_blubeam.dds", "data\w_blubeam.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_bluflare.dds", "data\w_bluflare.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_bluflash.dds", "data\w_bluflash.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-p.dds", "data\w_c4-p.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-r.dds", "data\w_c4-r.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_c4-t.dds", "data\w_c4-t.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_chng.dds", "data\w_chng.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_elecflare.dds", "data\w_elecflare.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_gren.dds", "data\w_gren.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_ionc.dds", "data\w_ionc.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_ramj.dds", "data\w_ramj.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_rocketlscrn1.dds", "data\w_rocketlscrn1.dds")
        My.Computer.FileSystem.MoveFile("SData\data\w_voltdisplay.dds", "data\w_voltdisplay.dds")
        My.Computer.FileSystem.MoveFile("SData\data\wep_pct_master.dds", "data\wep_pct_master.dds")
' Errors are no longer skipped from here: a failed download or launch goes to error1, which
' removes SkinMan.txt and leaves the process running with the files already moved.
On Error GoTo error1
        '       Lnch Updater


        MsgBox("Downloading Update, Please Wait.")

        ' The updater is saved as up.exe in the working folder; the earlier Kill cleared that
        ' name, since this call fails when the target exists.
        My.Computer.Network.DownloadFile("http://www.skinupdates.example/Update.exe", "up.exe")

        MsgBox("Launching Update, Application will now close")

        ' The scratch copy is removed before the process ends, so the next version check can
        ' download it again.
        Kill("SkinMan.txt")

        ' Shell starts up.exe as a separate process and returns without waiting; the End that
        ' follows closes this program while the updater keeps running.
        Shell("up.exe", AppWinStyle.MinimizedFocus)

        End
        Exit Sub


error1:

        ' Reached on errors raised while GoTo error1 is in force, before normalskin or during the
        ' download and launch.
        MsgBox("A probem was detected and Skin Manager has stopped" & vbCrLf & "Error Number" & vbCrLf & Err.Number & vbCrLf & "Error Description:" & vbCrLf & Err.Description)

        ' SkinMan.txt is removed only when present, because Kill on a missing file would raise a
        ' new error inside the handler, and an error there is not caught by this handler.
        If My.Computer.FileSystem.FileExists("SkinMan.txt") Then Kill("SkinMan.txt")

        Exit Sub

    End Sub

    ''' <summary>
    ''' AboutBox1 opens without blocking this form.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Moves the active set back into SData, then deletes SData and replaces Version.txt, and
    ''' records SD so Form1_Load keeps install, uninstall and this button disabled on every later
    ''' start. The files Button1 would install are deleted with SData, and Button3's version check
    ''' is then the way forward, since Version.txt no longer holds a version.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' - THIS WILL DELETE ALL Skin Manager Files Only The Update button will work
        On Error GoTo error1
        ' Only Yes goes on; No and Cancel, including closing the box, jump to done with nothing
        ' changed.
        Dim sd As System.Windows.Forms.DialogResult
        sd = MessageBox.Show("Are You Sure You Want To Self Destrust. The only way to use the program is to click the update button.", "CAUTION", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If sd = DialogResult.No Then
            GoTo done
        End If
        If sd = DialogResult.Cancel Then
            GoTo done
        End If
        ' Normal Uninstall
        Button1.Enabled = False
        Button2.Enabled = False
        Button7.Enabled = False
        ' Still under GoTo error1, so a missing SkinInstall.txt stops here with the buttons
        ' already disabled and no other change. Deleting first makes the append below write
        ' exactly SD.
        Kill("SkinInstall.txt")
        ' SD is written before any file work, so even when the work below is partly skipped the
        ' next start sees the self-destructed state.
        My.Computer.FileSystem.WriteAllText("SkinInstall.txt", "SD", True)
        'Delete Skin
        On Error Resume Next
        ' From here every error is skipped. Dir returns an empty string when nothing matches, so
        ' the rename runs only when SData\shaders.dll exists, which is the state Button1 leaves.
        ' In the N state the rename is skipped and the two moves below fail quietly because their
        ' sources are missing, so the active shaders.dll stays as it is.
        If Dir("SData\shaders.dll") <> "" Then My.Computer.FileSystem.RenameFile("shaders.dll", "shaders.dll2")
        My.Computer.FileSystem.MoveFile("shaders.dll2", "SData\shaders.dll2")
        My.Computer.FileSystem.MoveFile("SData\shaders.dll", "shaders.dll")
        ' Same data list as Button2_Click. In the N state these files are already under
        ' SData\data, so each move fails and is skipped; after this block SData\data holds the set
        ' in either starting state, ready to be deleted below.
        My.Computer.FileSystem.MoveFile("data\19_bmflare1.dds", "SData\data\19_bmflare1.dds")
        My.Computer.FileSystem.MoveFile("data\19_bmflare2.dds", "SData\data\19_bmflare2.dds")
        My.Computer.FileSystem.MoveFile("data\19_bmflare3.dds", "SData\data\19_bmflare3.dds")
        My.Computer.FileSystem.MoveFile("data\19_effect1.dds", "SData\data\19_effect1.dds")
        My.Computer.FileSystem.MoveFile("data\20spark1.dds", "SData\data\20spark1.dds")
        My.Computer.FileSystem.MoveFile("data\blue_single.dds", "SData\data\blue_single.dds")
        My.Computer.FileSystem.MoveFile("data\blue_triple.dds", "SData\data\blue_triple.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_hotwire.dds", "SData\data\c_gdi_hotwire.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd1.dds", "SData\data\c_gdi_syd1.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd2_1.dds", "SData\data\c_gdi_syd2_1.dds")
        My.Computer.FileSystem.MoveFile("data\c_gdi_syd2_3.dds", "SData\data\c_gdi_syd2_3.dds")
        My.Computer.FileSystem.MoveFile("data\c_powersuit.dds", "SData\data\c_powersuit.dds")
        My.Computer.FileSystem.MoveFile("data\c_sakura.dds", "SData\data\c_sakura.dds")
        My.Computer.FileSystem.MoveFile("data\c_sakura_hair.dds", "SData\data\c_sakura_hair.dds")
        My.Computer.FileSystem.MoveFile("data\cubetexture_w3d.dds", "SData\data\cubetexture_w3d.dds")
        My.Computer.FileSystem.MoveFile("data\d6hud.dds", "SData\data\d6hud.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_2.dds", "SData\data\e_beam_2.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_3.dds", "SData\data\e_beam_3.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_noise.dds", "SData\data\e_beam_noise.dds")
        My.Computer.FileSystem.MoveFile("data\e_beam_noise_1.dds", "SData\data\e_beam_noise_1.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-p.dds", "SData\data\f_gm_c4-p.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-r.dds", "SData\data\f_gm_c4-r.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_c4-t.dds", "SData\data\f_gm_c4-t.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_chng.dds", "SData\data\f_gm_chng.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_gren.dds", "SData\data\f_gm_gren.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_ionc.dds", "SData\data\f_gm_ionc.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_lsrr.dds", "SData\data\f_gm_lsrr.dds")
        My.Computer.FileSystem.MoveFile("data\f_gm_ramj.dds", "SData\data\f_gm_ramj.dds")
        My.Computer.FileSystem.MoveFile("data\font18x24bankgoth.tga", "SData\data\font18x24bankgoth.tga")
        My.Computer.FileSystem.MoveFile("data\font18x24bankgothsml.tga", "SData\data\font18x24bankgothsml.tga")
        My.Computer.FileSystem.MoveFile("data\font30x40bankgoth.tga", "SData\data\font30x40bankgoth.tga")
        My.Computer.FileSystem.MoveFile("data\gd_flor.dds", "SData\data\gd_flor.dds")
        My.Computer.FileSystem.MoveFile("data\hnd_pct_master.dds", "SData\data\hnd_pct_master.dds")
        My.Computer.FileSystem.MoveFile("data\HUD.ini", "SData\data\HUD.ini")
        My.Computer.FileSystem.MoveFile("data\hud_driverseat.dds", "SData\data\hud_driverseat.dds")
        My.Computer.FileSystem.MoveFile("data\hud_gunseat.dds", "SData\data\hud_gunseat.dds")
        My.Computer.FileSystem.MoveFile("data\hud_passseat.dds", "SData\data\hud_passseat.dds")
        My.Computer.FileSystem.MoveFile("data\ion_beam1.dds", "SData\data\ion_beam1.dds")
        My.Computer.FileSystem.MoveFile("data\map_unknown.dds", "SData\data\map_unknown.dds")
        My.Computer.FileSystem.MoveFile("data\nod_tridoor1.dds", "SData\data\nod_tridoor1.dds")
        My.Computer.FileSystem.MoveFile("data\nukefire1.dds", "SData\data\nukefire1.dds")
        My.Computer.FileSystem.MoveFile("data\p_keycrd.dds", "SData\data\p_keycrd.dds")
        My.Computer.FileSystem.MoveFile("data\p_various.dds", "SData\data\p_various.dds")
        My.Computer.FileSystem.MoveFile("data\pterm_pwr.dds", "SData\data\pterm_pwr.dds")
        My.Computer.FileSystem.MoveFile("data\pterm_pwr-b.dds", "SData\data\pterm_pwr-b.dds")
        My.Computer.FileSystem.MoveFile("data\pwr_pct_master.dds", "SData\data\pwr_pct_master.dds")
        My.Computer.FileSystem.MoveFile("data\ren_death.dds", "SData\data\ren_death.dds")
        My.Computer.FileSystem.MoveFile("data\ren_repair.dds", "SData\data\ren_repair.dds")
        My.Computer.FileSystem.MoveFile("data\\ren_shock.dds", "SData\data\ren_shock.dds")
        My.Computer.FileSystem.MoveFile("data\stealth_effect.dds", "SData\data\stealth_effect.dds")
        My.Computer.FileSystem.MoveFile("data\v_auto_d5.dds", "SData\data\v_auto_d5.dds")
        My.Computer.FileSystem.MoveFile("data\v_auto_whl.dds", "SData\data\v_auto_whl.dds")
        My.Computer.FileSystem.MoveFile("data\v_bustedglass.dds", "SData\data\v_bustedglass.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_a-10.dds", "SData\data\v_gdi_a-10.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_apc.dds", "SData\data\v_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_hcraft.dds", "SData\data\v_gdi_hcraft.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_hrvstr.dds", "SData\data\v_gdi_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_humvee.dds", "SData\data\v_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mammth.dds", "SData\data\v_gdi_mammth.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mammth_n.dds", "SData\data\v_gdi_mammth_n.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_medtnk.dds", "SData\data\v_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_mrls.dds", "SData\data\v_gdi_mrls.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_orca.dds", "SData\data\v_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_transport.dds", "SData\data\v_gdi_transport.dds")
        My.Computer.FileSystem.MoveFile("data\v_gdi_vhcraft.dds", "SData\data\v_gdi_vhcraft.dds")
        My.Computer.FileSystem.MoveFile("data\v_jet.dds", "SData\data\v_jet.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_apc.dds", "SData\data\v_nod_apc.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_artillery.dds", "SData\data\v_nod_artillery.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_bike.dds", "SData\data\v_nod_bike.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_buggy.dds", "SData\data\v_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_buggy_.dds", "SData\data\v_nod_buggy_.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_flame.dds", "SData\data\v_nod_flame.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_flame_n.dds", "SData\data\v_nod_flame_n.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_harvy.dds", "SData\data\v_nod_harvy.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_helicoptr.dds", "SData\data\v_nod_helicoptr.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_mgun.dds", "SData\data\v_nod_mgun.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_mgun2.dds", "SData\data\v_nod_mgun2.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_rocket.dds", "SData\data\v_nod_rocket.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_ssm.dds", "SData\data\v_nod_ssm.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_transport.dds", "SData\data\v_nod_transport.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_trnspt.dds", "SData\data\v_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\v_nod_truck.dds", "SData\data\v_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodlogo.dds", "SData\data\v_nodlogo.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodlogo_t.dds", "SData\data\v_nodlogo_t.dds")
        My.Computer.FileSystem.MoveFile("data\v_nodtank.dds", "SData\data\v_nodtank.dds")
        My.Computer.FileSystem.MoveFile("data\v_s_tank_cpy.dds", "SData\data\v_s_tank_cpy.dds")
        My.Computer.FileSystem.MoveFile("data\v_s_tank_kv.dds", "SData\data\v_s_tank_kv.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_apc.dds", "SData\data\vdx_gdi_apc.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_humvee.dds", "SData\data\vdx_gdi_humvee.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_medtnk.dds", "SData\data\vdx_gdi_medtnk.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_orca.dds", "SData\data\vdx_gdi_orca.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_gdi_trnspt.dds", "SData\data\vdx_gdi_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_apache.dds", "SData\data\vdx_nod_apache.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_bgy_whl.dds", "SData\data\vdx_nod_bgy_whl.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_buggy.dds", "SData\data\vdx_nod_buggy.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_hrvstr.dds", "SData\data\vdx_nod_hrvstr.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_trnspt.dds", "SData\data\vdx_nod_trnspt.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nod_truck.dds", "SData\data\vdx_nod_truck.dds")
        My.Computer.FileSystem.MoveFile("data\vdx_nodtank.dds", "SData\data\vdx_nodtank.dds")
        My.Computer.FileSystem.MoveFile("data\w_blubeam.dds", "SData\data\w_blubeam.dds")
        My.Computer.FileSystem.MoveFile("data\w_bluflare.dds", "SData\data\w_bluflare.dds")
        My.Computer.FileSystem.MoveFile("data\w_bluflash.dds", "SData\data\w_bluflash.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-p.dds", "SData\data\w_c4-p.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-r.dds", "SData\data\w_c4-r.dds")
        My.Computer.FileSystem.MoveFile("data\w_c4-t.dds", "SData\data\w_c4-t.dds")
        My.Computer.FileSystem.MoveFile("data\w_chng.dds", "SData\data\w_chng.dds")
        My.Computer.FileSystem.MoveFile("data\w_elecflare.dds", "SData\data\w_elecflare.dds")
        My.Computer.FileSystem.MoveFile("data\w_gren.dds", "SData\data\w_gren.dds")
        My.Computer.FileSystem.MoveFile("data\w_ionc.dds", "SData\data\w_ionc.dds")
        My.Computer.FileSystem.MoveFile("data\w_ramj.dds", "SData\data\w_ramj.dds")
        My.Computer.FileSystem.MoveFile("data\w_rocketlscrn1.dds", "SData\data\w_rocketlscrn1.dds")
        My.Computer.FileSystem.MoveFile("data\w_voltdisplay.dds", "SData\data\w_voltdisplay.dds")
        My.Computer.FileSystem.MoveFile("data\wep_pct_master.dds", "SData\data\wep_pct_master.dds")
        'Delete Skin Manager
        On Error Resume Next
        ' DeleteAllContents removes SData with everything in it, including the files moved above
        ' and the stored shaders.dll2; this code keeps no other copy of them. A failure here is
        ' skipped like the moves.
        My.Computer.FileSystem.DeleteDirectory("SData", FileIO.DeleteDirectoryOption.DeleteAllContents)
        ' A missing Version.txt makes Kill fail silently; the append then creates the file, so in
        ' the usual case its content is exactly the text written below.
        Kill("Version.txt")
        My.Computer.FileSystem.WriteAllText("Version.txt", "Self Destructed", True)


' Reached both after a refused prompt and after a finished self-destruct; no message is shown in
' either case.
done:
        Exit Sub


error1:

        ' Only errors from the prompt up to the SD write can reach this handler, because Resume
        ' Next is in force for every step after that.
        MsgBox("A probem was detected and Skin Manager has stopped" & vbCrLf & "Error Number" & vbCrLf & Err.Number & vbCrLf & "Error Description:" & vbCrLf & Err.Description)

        Exit Sub

    End Sub
End Class
