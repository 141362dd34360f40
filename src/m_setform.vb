''' <summary>
''' Builds a sensor table at run time. f_window_sensor_lbl fills fo_evc.gp_filter with column
''' headers. f_window_sensor creates one row of read-only fields and two buttons for slot index in
''' the left half and slot index + 16 in the right half, so slots 0 to 15 sit on the left and 16 to
''' 31 on the right. The controls are kept in the module's shared arrays so other code can reach
''' them by slot number. Each button stores its slot in Name, and its click handler turns that back
''' into Index_count before it opens fo_learn or fo_delete. Every routine runs under On Error Resume
''' Next, so a failing statement is skipped and the rest still runs.
''' </summary>
Module m_setform
    ''' <summary>
    ''' Each array is declared with upper bound 32, so it holds slots 0 to 32. f_window_sensor fills
    ''' slot index and slot index + 16, so an index up to 16 stays in range.
    ''' </summary>
    Friend Bt_learn_sensor(32) As Button
    Friend Bt_delete_sensor(32) As Button
    Friend Bt_info_sensor(32) As Button

    Friend Lb_channel(32) As Label
    Friend Lb_sensorID(32) As TextBox
    Friend Lb_Org(32) As TextBox
    Friend Lb_Db1(32) As TextBox
    Friend Lb_Db2(32) As TextBox
    Friend Lb_Db3(32) As TextBox
    Friend Lb_Db4(32) As TextBox
    ''' <summary>
    ''' Header labels. Only slots 0 to 13 are used: 0 to 6 head the left half and 7 to 13 head the
    ''' right half.
    ''' </summary>
    Friend Lb_sensor(32) As Label



    'adapt language
    Public Function f_window_sensor_lbl(ByVal index As Integer) As Integer
        ' Errors are ignored, so a missing str_sensor entry or a failed control step does not stop
        ' the remaining headers from being built.
        On Error Resume Next

        For set_it As Integer = 0 To 5
            ' The group box is emptied before the headers are added, so calling this again
            ' replaces the old headers instead of stacking new ones on top.
            fo_evc.gp_filter.Controls.Clear()
        Next set_it

        Lb_sensor(0) = New Label
        Lb_sensor(0).Name = 0
        Lb_sensor(0).Text = str_sensor(0)
        ' The header x positions match the data columns that f_window_sensor places below them,
        ' for example x = 130 here and the Org boxes at x = 130.
        Lb_sensor(0).Location = New Point(2, 22)
        Lb_sensor(0).Size = New Size(49, 20)

        Lb_sensor(1) = New Label
        Lb_sensor(1).Name = 1
        Lb_sensor(1).Text = str_sensor(1)
        Lb_sensor(1).Location = New Point(50, 22)
        Lb_sensor(1).Size = New Size(80, 20)

        Lb_sensor(2) = New Label
        Lb_sensor(2).Name = 2
        Lb_sensor(2).Text = str_sensor(2)
        Lb_sensor(2).Location = New Point(130, 22)
        Lb_sensor(2).Size = New Size(40, 28)

        Lb_sensor(3) = New Label
        Lb_sensor(3).Name = 3
        Lb_sensor(3).Text = str_sensor(3)
        Lb_sensor(3).Location = New Point(170, 22)
        Lb_sensor(3).Size = New Size(40, 28)

        Lb_sensor(4) = New Label
        Lb_sensor(4).Name = 4
        Lb_sensor(4).Text = str_sensor(4)
        Lb_sensor(4).Location = New Point(210, 22)
        Lb_sensor(4).Size = New Size(40, 28)

        Lb_sensor(5) = New Label
        Lb_sensor(5).Name = 5
        Lb_sensor(5).Text = str_sensor(5)
        Lb_sensor(5).Location = New Point(250, 22)
        Lb_sensor(5).Size = New Size(40, 28)

        Lb_sensor(6) = New Label
        Lb_sensor(6).Name = 6
        Lb_sensor(6).Text = str_sensor(6)
        Lb_sensor(6).Location = New Point(290, 22)
        Lb_sensor(6).Size = New Size(40, 28)

        Lb_sensor(7) = New Label
        Lb_sensor(7).Name = 7
        ' The right-hand headers reuse texts 0 to 6 and are shifted 368 to 370 px to the right.
        ' For example, x = 2 becomes 370 and x = 50 becomes 420, matching the right-half data
        ' columns.
        Lb_sensor(7).Text = str_sensor(0)
        Lb_sensor(7).Location = New Point(370, 22)
        Lb_sensor(7).Size = New Size(49, 20)

        Lb_sensor(8) = New Label
        Lb_sensor(8).Name = 8
        Lb_sensor(8).Text = str_sensor(1)
        Lb_sensor(8).Location = New Point(420, 22)
        Lb_sensor(8).Size = New Size(80, 20)

        Lb_sensor(9) = New Label
        Lb_sensor(9).Name = 9
        Lb_sensor(9).Text = str_sensor(2)
        Lb_sensor(9).Location = New Point(500, 22)
        Lb_sensor(9).Size = New Size(40, 28)

        Lb_sensor(10) = New Label
        Lb_sensor(10).Name = 10
        Lb_sensor(10).Text = str_sensor(3)
        Lb_sensor(10).Location = New Point(540, 22)
        Lb_sensor(10).Size = New Size(40, 28)

        Lb_sensor(11) = New Label
        Lb_sensor(11).Name = 11
        Lb_sensor(11).Text = str_sensor(4)
        Lb_sensor(11).Location = New Point(580, 22)
        Lb_sensor(11).Size = New Size(40, 28)

        Lb_sensor(12) = New Label
        Lb_sensor(12).Name = 12
        Lb_sensor(12).Text = str_sensor(5)
        Lb_sensor(12).Location = New Point(620, 22)
        Lb_sensor(12).Size = New Size(40, 28)

        Lb_sensor(13) = New Label
        Lb_sensor(13).Name = 13
        Lb_sensor(13).Text = str_sensor(6)
        Lb_sensor(13).Location = New Point(660, 22)
        Lb_sensor(13).Size = New Size(40, 28)

        ' All 14 labels are added in one pass after they have been built. Slots 14 to 32 of
        ' Lb_sensor are never created here.
        For q As Integer = 0 To 13
            fo_evc.gp_filter.Controls.Add(Lb_sensor(q))
        Next

    End Function

    Public Function f_window_sensor(ByVal index As Integer) As Integer
        ' Ignoring errors matters here because an index above 16 makes index + 16 exceed the
        ' arrays' upper bound of 32. Those statements are then skipped silently rather than
        ' raising an error.
        On Error Resume Next


        'Ausgang
        Lb_channel(index) = New Label
        ' Name and Text take Integer values that are implicitly converted to strings. The click
        ' handlers rely on Name holding the slot number as text.
        Lb_channel(index).Name = index
        ' The label shows the 1-based channel. For example, index 3 shows "4".
        Lb_channel(index).Text = index + 1
        ' Rows are spaced 27 px apart. For example, index 2 puts the channel label at y = 52 + 54
        ' = 106 and the text boxes of that row at y = 104. The labels sit 2 px lower so they line
        ' up with the boxes.
        Lb_channel(index).Location = New Point(10, 52 + index * 27)
        Lb_channel(index).Size = New Size(20, 20)

        ' The right-half twin uses slot index + 16 and is labelled index + 17. For example, index
        ' 0 shows "17" at x = 380 on the same row as "1".
        Lb_channel(index + 16) = New Label
        Lb_channel(index + 16).Name = index + 16
        Lb_channel(index + 16).Text = index + 17
        Lb_channel(index + 16).Location = New Point(380, 52 + index * 27)
        Lb_channel(index + 16).Size = New Size(20, 20)

        '#######################################################################################

        Lb_sensorID(index) = New TextBox
        Lb_sensorID(index).Name = index
        ' Each of these text boxes is read-only and grey, so it only displays values. It starts at
        ' eight zeros, and the Org and Db boxes start at "0".
        Lb_sensorID(index).ReadOnly = True
        Lb_sensorID(index).Text = "00000000"
        Lb_sensorID(index).BorderStyle = BorderStyle.Fixed3D
        Lb_sensorID(index).BackColor = Color.LightGray
        Lb_sensorID(index).Location = New Point(30, 50 + index * 27)
        Lb_sensorID(index).Size = New Size(95, 20)

        Lb_sensorID(index + 16) = New TextBox
        Lb_sensorID(index + 16).Name = index + 16
        Lb_sensorID(index + 16).ReadOnly = True
        Lb_sensorID(index + 16).Text = "00000000"
        Lb_sensorID(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_sensorID(index + 16).BackColor = Color.LightGray
        Lb_sensorID(index + 16).Location = New Point(400, 50 + index * 27)
        Lb_sensorID(index + 16).Size = New Size(95, 20)

        '#######################################################################################

        Lb_Org(index) = New TextBox
        Lb_Org(index).Name = index
        Lb_Org(index).ReadOnly = True
        Lb_Org(index).Text = "0"
        Lb_Org(index).BorderStyle = BorderStyle.Fixed3D
        ' The boxes of a row run left to right at x = 130, 170, 210, 250 and 290 on the left half,
        ' and 370 px further right on the right half.
        Lb_Org(index).BackColor = Color.LightGray
        Lb_Org(index).Location = New Point(130, 50 + index * 27)
        Lb_Org(index).Size = New Size(35, 20)

        Lb_Org(index + 16) = New TextBox
        Lb_Org(index + 16).Name = index + 16
        Lb_Org(index + 16).ReadOnly = True
        Lb_Org(index + 16).Text = "0"
        Lb_Org(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_Org(index + 16).BackColor = Color.LightGray
        Lb_Org(index + 16).Location = New Point(500, 50 + index * 27)
        Lb_Org(index + 16).Size = New Size(35, 20)

        '#######################################################################################

        Lb_Db1(index) = New TextBox
        Lb_Db1(index).Name = index
        Lb_Db1(index).ReadOnly = True
        Lb_Db1(index).Text = "0"
        Lb_Db1(index).BorderStyle = BorderStyle.Fixed3D
        Lb_Db1(index).BackColor = Color.LightGray
        Lb_Db1(index).Location = New Point(170, 50 + index * 27)
        Lb_Db1(index).Size = New Size(35, 20)

        Lb_Db1(index + 16) = New TextBox
        Lb_Db1(index + 16).Name = index + 16
        Lb_Db1(index + 16).ReadOnly = True
        Lb_Db1(index + 16).Text = "0"
        Lb_Db1(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_Db1(index + 16).BackColor = Color.LightGray
        Lb_Db1(index + 16).Location = New Point(540, 50 + index * 27)
        Lb_Db1(index + 16).Size = New Size(35, 20)

        '#######################################################################################

        Lb_Db2(index) = New TextBox
        Lb_Db2(index).Name = index
        Lb_Db2(index).ReadOnly = True
        Lb_Db2(index).Text = "0"
        Lb_Db2(index).BorderStyle = BorderStyle.Fixed3D
        Lb_Db2(index).BackColor = Color.LightGray
        Lb_Db2(index).Location = New Point(210, 50 + index * 27)
        Lb_Db2(index).Size = New Size(35, 20)

        Lb_Db2(index + 16) = New TextBox
        Lb_Db2(index + 16).Name = index + 16
        Lb_Db2(index + 16).ReadOnly = True
        Lb_Db2(index + 16).Text = "0"
        Lb_Db2(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_Db2(index + 16).BackColor = Color.LightGray
        Lb_Db2(index + 16).Location = New Point(580, 50 + index * 27)
        Lb_Db2(index + 16).Size = New Size(35, 20)

        '#######################################################################################

        Lb_Db3(index) = New TextBox
        Lb_Db3(index).Name = index
        Lb_Db3(index).ReadOnly = True
        Lb_Db3(index).Text = "0"
        Lb_Db3(index).BorderStyle = BorderStyle.Fixed3D
        Lb_Db3(index).BackColor = Color.LightGray
        Lb_Db3(index).Location = New Point(250, 50 + index * 27)
        Lb_Db3(index).Size = New Size(35, 20)

        Lb_Db3(index + 16) = New TextBox
        Lb_Db3(index + 16).Name = index + 16
        Lb_Db3(index + 16).ReadOnly = True
        Lb_Db3(index + 16).Text = "0"
        Lb_Db3(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_Db3(index + 16).BackColor = Color.LightGray
        Lb_Db3(index + 16).Location = New Point(620, 50 + index * 27)
        Lb_Db3(index + 16).Size = New Size(35, 20)

        '#######################################################################################

        Lb_Db4(index) = New TextBox
        Lb_Db4(index).Name = index
        Lb_Db4(index).ReadOnly = True
        Lb_Db4(index).Text = "0"
        Lb_Db4(index).BorderStyle = BorderStyle.Fixed3D
        Lb_Db4(index).BackColor = Color.LightGray
        Lb_Db4(index).Location = New Point(290, 50 + index * 27)
        Lb_Db4(index).Size = New Size(35, 20)

        Lb_Db4(index + 16) = New TextBox
        Lb_Db4(index + 16).Name = index + 16
        Lb_Db4(index + 16).ReadOnly = True
        Lb_Db4(index + 16).Text = "0"
        Lb_Db4(index + 16).BorderStyle = BorderStyle.Fixed3D
        Lb_Db4(index + 16).BackColor = Color.LightGray
        Lb_Db4(index + 16).Location = New Point(660, 50 + index * 27)
        Lb_Db4(index + 16).Size = New Size(35, 20)

        '#######################################################################################
        ' delete

        Bt_delete_sensor(index) = New Button
        Bt_delete_sensor(index).Name = index
        Bt_delete_sensor(index).Location = New Point(330, 50 + index * 27)
        Bt_delete_sensor(index).Size = New Size(21, 21)
        ' AutoSize lets the button grow beyond 21 x 21 if the image needs more room.
        Bt_delete_sensor(index).AutoSize = True
        ' Both halves share one handler, which tells the slot apart only through the button's
        ' Name.
        AddHandler Bt_delete_sensor(index).Click, AddressOf GroupBoxBt_delete_sensor_Click
        ' Each button gets its own Bitmap built from the resource image.
        Bt_delete_sensor(index).Image = New Bitmap(My.Resources.DELETE2)

        Bt_delete_sensor(index + 16) = New Button
        Bt_delete_sensor(index + 16).Name = index + 16
        Bt_delete_sensor(index + 16).Location = New Point(700, 50 + index * 27)
        Bt_delete_sensor(index + 16).Size = New Size(21, 21)
        Bt_delete_sensor(index + 16).AutoSize = True
        AddHandler Bt_delete_sensor(index + 16).Click, AddressOf GroupBoxBt_delete_sensor_Click
        Bt_delete_sensor(index + 16).Image = New Bitmap(My.Resources.DELETE2)

        ' learn

        Bt_learn_sensor(index) = New Button
        Bt_learn_sensor(index).Name = index
        Bt_learn_sensor(index).Location = New Point(355, 50 + index * 27)
        Bt_learn_sensor(index).Size = New Size(21, 21)
        Bt_learn_sensor(index).AutoSize = True
        AddHandler Bt_learn_sensor(index).Click, AddressOf GroupBoxBt_learn_sensor_Click
        Bt_learn_sensor(index).Image = New Bitmap(My.Resources.speichern101)

        Bt_learn_sensor(index + 16) = New Button
        Bt_learn_sensor(index + 16).Name = index + 16
        Bt_learn_sensor(index + 16).Location = New Point(725, 50 + index * 27)
        Bt_learn_sensor(index + 16).Size = New Size(21, 21)
        Bt_learn_sensor(index + 16).AutoSize = True
        AddHandler Bt_learn_sensor(index + 16).Click, AddressOf GroupBoxBt_learn_sensor_Click
        Bt_learn_sensor(index + 16).Image = New Bitmap(My.Resources.speichern101)


    End Function

    Private Sub GroupBoxBt_learn_sensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        ' The sender is always one of the buttons created in f_window_sensor, so the cast to
        ' Button and its Name give the slot.
        Dim MyButton As Button = sender

        ' Name was set to the slot number, 0 to 31. Index_count is set before the dialog is shown,
        ' so the dialog can read which channel to teach in.
        Index_count = MyButton.Name

        ' fo_learn is opened only after Index_count has been set.
        fo_learn.Show()
    End Sub

    ''' <summary>
    ''' Works like the learn handler but opens fo_delete, sharing the same Index_count variable.
    ''' </summary>
    Private Sub GroupBoxBt_delete_sensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        Dim MyButton As Button = sender

        ' The Name string is converted back to an integer slot, for example "18" for the
        ' right-half button on the third row.
        Index_count = MyButton.Name

        ' fo_delete is opened only after Index_count has been set, so it can find which slot to
        ' delete.
        fo_delete.Show()
    End Sub


End Module
