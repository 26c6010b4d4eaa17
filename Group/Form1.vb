''' <summary>
''' Builds a textured cabinet from flat boards in an ActiveX drawing control, makes the boards into
''' one named group, and then lets each button copy, move, rotate, scale, delete, explode, save,
''' reload or inspect that group. The integer fields hold entity IDs returned by the control and are
''' shared across handlers, so Button1 (or Button10) must run before the handlers that test group,
''' and Button2 must run before those that use group1 or group2. An ID of 0 is treated as "not
''' created yet", which is also each field's starting value. The whole drawing can also be saved to
''' and reopened from test.ewd.
''' </summary>
Public Class Form1
    Dim ent As Integer
    Dim group As Integer
    Dim group1 As Integer
    Dim group2 As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Clears the scene first, so clicking again rebuilds one cabinet rather than stacking a
        ' second on top. Each board below follows one pattern: make a box at the origin, texture
        ' it, maybe rotate it about a corner, then MoveTo carries that corner onto its placement
        ' point. ent is reassigned from each call's return value, and the buffered ID is what
        ' MakeGroup later collects.
        AxEWdraw1.DeleteAll()
        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 1764, 600, 18)
        ' The texture angle is global state, so it is turned to 90 only for this first board and
        ' set back to 0 after it.
        AxEWdraw1.SetTextureAngle(90)
        AxEWdraw1.SetEntTexture(ent, "wood01.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        AxEWdraw1.AddIDToBuffer(ent)
        AxEWdraw1.SetTextureAngle(0)
        ' Sides sit at x=0 and x=1782 and are 18 thick, so the outside width is 1782+18=1800. The
        ' 1764-long top and bottom boards start at x=18 and fill 1800-2*18 between them. The top
        ' board's z of 1982 is 2000-18, which puts its upper face at the 2000 side height.
        ent = AxEWdraw1.MoveTo(ent, New Object() {0, 600, 0}, New Object() {18, 0, 1982})
        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 1764, 600, 18)
        AxEWdraw1.SetEntTexture(ent, "wood01.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.MoveTo(ent, New Object() {0, 600, 0}, New Object() {18, 0, 0})
        AxEWdraw1.AddIDToBuffer(ent)

        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 2000, 600, 18)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.Rotate(ent, New Object() {2000, 600, 0}, New Object() {0, 1, 0}, 90)
        ent = AxEWdraw1.MoveTo(ent, New Object() {2000, 600, 0}, New Object() {0, 0, 0})
        AxEWdraw1.AddIDToBuffer(ent)


        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 2000, 600, 18)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.Rotate(ent, New Object() {2000, 600, 0}, New Object() {0, 1, 0}, 90)
        ent = AxEWdraw1.MoveTo(ent, New Object() {2000, 600, 0}, New Object() {1782, 0, 0})
        AxEWdraw1.AddIDToBuffer(ent)


        ' The shelf is 873 long, starting at x=18, so it ends at 891, where the vertical divider
        ' placed below begins. Its z of 991 is half of 1982.
        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 873, 576, 18)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.MoveTo(ent, New Object() {0, 576, 0}, New Object() {18, -24, 991})
        AxEWdraw1.AddIDToBuffer(ent)

        ' The 5-thick back panels are rotated about two axes. They are placed at x=10 and x=901,
        ' one on each side of the divider, which spans x=891 to 909.
        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 1980, 889, 5)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.Rotate(ent, New Object() {1980, 0, 0}, New Object() {1, 0, 0}, 90)
        ent = AxEWdraw1.Rotate(ent, New Object() {1980, 0, 0}, New Object() {0, 1, 0}, 90)
        ent = AxEWdraw1.MoveTo(ent, New Object() {1980, 0, 0}, New Object() {901, -19, 10})
        AxEWdraw1.AddIDToBuffer(ent)

        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 1980, 889, 5)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.Rotate(ent, New Object() {1980, 0, 0}, New Object() {1, 0, 0}, 90)
        ent = AxEWdraw1.Rotate(ent, New Object() {1980, 0, 0}, New Object() {0, 1, 0}, 90)
        ent = AxEWdraw1.MoveTo(ent, New Object() {1980, 0, 0}, New Object() {10, -19, 10})
        AxEWdraw1.AddIDToBuffer(ent)

        ' The divider is 1964 long, which is 1982-18, so it fits between the top face of the
        ' bottom board (z=18) and the top board.
        ent = AxEWdraw1.Box(New Object() {0, 0, 0}, 1964, 576, 18)
        AxEWdraw1.SetEntTexture(ent, "wood03.bmp", 1.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        ent = AxEWdraw1.Rotate(ent, New Object() {1964, 576, 0}, New Object() {0, 1, 0}, 90)
        ent = AxEWdraw1.MoveTo(ent, New Object() {1964, 576, 0}, New Object() {891, -24, 18})
        AxEWdraw1.AddIDToBuffer(ent)

        ' Every ID added to the buffer above goes into one group named "cabinet". Later handlers
        ' depend on the returned group ID.
        group = AxEWdraw1.MakeGroup("cabinet", New Object() {0, 0, 0})
        AxEWdraw1.SetViewCondition(8)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If group > 0 Then
            ' The two copies are offset by 2400 so they sit beside the original. Only group1 is
            ' used by rotate, scale and explode, and only group2 by delete.
            group1 = AxEWdraw1.Copy(group, New Object() {0, 0, 0}, New Object() {2400, 0, 0})
            group2 = AxEWdraw1.Copy(group, New Object() {0, 0, 0}, New Object() {2400, 2400, 0})
        End If
        AxEWdraw1.ZoomALL()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim inx, iny, insp As Double
        inx = iny = insp = 0
        If group > 0 Then
            ' The group's insertion point is read back and used as the pivot for the move that
            ' follows.
            AxEWdraw1.GetGroupInsPt(group, inx, iny, insp)
            AxEWdraw1.MoveTo(group, New Object() {inx, iny, insp}, New Object() {inx + 50, iny + 50, 0})
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim inx, iny, insp As Double
        inx = iny = insp = 0
        If group1 > 0 Then
            AxEWdraw1.GetGroupInsPt(group1, inx, iny, insp)
            ' Rotates group1 by 90 about a vertical axis through its own insertion point, so it
            ' turns in place.
            AxEWdraw1.Rotate(group1, New Object() {inx, iny, insp}, New Object() {0, 0, 1}, 90)
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim inx, iny, insp As Double
        inx = iny = insp = 0
        If group1 > 0 Then
            AxEWdraw1.GetGroupInsPt(group1, inx, iny, insp)
            ' A factor of 0.5 halves group1 about its insertion point, which therefore stays put.
            AxEWdraw1.scale(group1, New Object() {inx, iny, insp}, 0.5)
        End If
        
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If group2 > 0 Then
            AxEWdraw1.Delete(group2)
        End If

    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim inx, iny, insp As Double
        If group1 > 0 Then
            inx = iny = insp = 0
            AxEWdraw1.GetGroupInsPt(group1, inx, iny, insp)
            AxEWdraw1.Explode(group1)
        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Checks with the control rather than relying on the ID being nonzero, since the group may
        ' have been deleted or exploded.
        If AxEWdraw1.IsGroup(group) Then
            AxEWdraw1.WriteGroup(group, "cabinet.ewd")
            MsgBox("save group to cabinet.ewd")
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Drops the "cabinet" definition by name. Placed groups keep their IDs in the fields.
        AxEWdraw1.DeleteGroupDefine("cabinet")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Loads the saved group and places it at (50,50,0). group is replaced by the new ID, so
        ' later handlers act on this copy.
        group = AxEWdraw1.InsertGroupFromFile("cabinet.ewd", New Object() {50, 50, 0})
        If group > 0 Then
            MsgBox("read group from cabinet.ewd")
        End If
        AxEWdraw1.ZoomALL()
    End Sub


    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If group > 0 Then
            If AxEWdraw1.IsGroup(group) Then
                MsgBox(AxEWdraw1.GetGroupName(group))
            End If

        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim i, cntg, cnto, cnt As Integer
        cntg = 0
        cnto = 0
        cnt = AxEWdraw1.GetEntSize
        If cnt > 0 Then
            For i = 1 To cnt
                ' Entity indices run from 1 to GetEntSize. This loop overwrites the shared ent
                ' field.
                ent = AxEWdraw1.GetEntID(i)
                If AxEWdraw1.IsGroup(ent) Then
                    cntg = cntg + 1
                Else
                    cnto = cnto + 1
                End If
            Next
            MsgBox("group num is :" + cntg.ToString + " other entity num is:" + cnto.ToString)
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The relative file name is resolved against the process's working directory. Button14
        ' reopens the same file.
        AxEWdraw1.SaveEwd("test.ewd")
        AxEWdraw1.SetViewCondition(8)
    End Sub


    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        AxEWdraw1.OpenEwd("test.ewd")
        AxEWdraw1.SetViewCondition(8)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Maps RGB(255,255,255) to the control's colour index, giving a white background.
        AxEWdraw1.SetBackGroundColor(AxEWdraw1.RGBToIndex(255, 255, 255))
    End Sub
End Class
