''' <summary>
''' Edits one dive log record in a dialog. On load it asks ControlFormEntryLoad for the record and
''' all its pick lists, fills every control, and on OK gathers the controls into a
''' TypeC_FormEntryOk_in for ControlFormEntryOk. Results go back to the caller through the shared
''' gLinkFormEntry object, whose Status says whether the record was saved. Pick lists are kept in
''' NameValueCollection fields so a chosen item can be turned back into its key, and the master
''' links reopen FormMaster and rebuild one list at a time. Photos load into the third tab on first
''' visit, and the location, map and dive time displays are kept in step by handlers.
''' </summary>
Public Class FormEntry

    ''' <summary>
    ''' Each of these collections pairs a master key with its display text. The matching combo box
    ''' or checked list shows the values in the collection's key order. The same collection is kept
    ''' here so the selection can be mapped back to a key on save and after master maintenance.
    ''' </summary>
    Dim mobjEntryList As Collections.Specialized.NameValueCollection       'エントリー
    Dim mobjAirTypeList As Collections.Specialized.NameValueCollection     'エアータイプ
    Dim mobjSuitList As Collections.Specialized.NameValueCollection        'スーツ
    Dim mobjWeatherList As Collections.Specialized.NameValueCollection     '天気
    Dim mobjEquiomentList As Collections.Specialized.NameValueCollection   '装備
    ''' <summary>
    ''' Entry and tank type are filled only in FormEntry_Load. Weather, air type, suit and equipment
    ''' are also replaced by their maintenance link handlers.
    ''' </summary>
    Dim mobjTankTypeList As Collections.Specialized.NameValueCollection    'タンク形状
    ''' <summary>
    ''' These three lists run in parallel: index i holds the URL, latitude and longitude of the i-th
    ''' item of ComboBoxLocation. They are created with the form, appended to in FormEntry_Load and
    ''' read by ComboBoxLocation_SelectedIndexChanged.
    ''' </summary>
    Dim mobjMapUrlList As New ArrayList                                    'マップURLリスト
    Dim mobjMapLatList As New ArrayList                                    '緯度リスト
    Dim mobjMapLongList As New ArrayList                                   '経度リスト
    ''' <summary>
    ''' Photo paths from the load result. TabControlMain_Click walks them once to fill the list
    ''' view.
    ''' </summary>
    Dim marrDivePhoto As ArrayList                                         'DiveID毎のファイルリスト
    ''' <summary>
    ''' Stays False until the stored photos have been put into the list view. It is reset in
    ''' FormEntry_Load and sent with the save together with the list view's paths.
    ''' </summary>
    Dim mbooLoadDivePhotoFlag As Boolean                                   'Photoファイルリストを取込んだことを示すフラグ
    ''' <summary>
    ''' Current map URL. It is set on load, by a location choice, by the map dialog and by the clear
    ''' menu item. The save derives latitude and longitude from it, not from the labels.
    ''' </summary>
    Dim mstrMapUrl As String                                               'マップURL
    ''' <summary>
    ''' Minutes total taken from the load result. mSubDiveIDTimeDiff adds the current dive's minutes
    ''' to it for display only and never changes the field.
    ''' </summary>
    Dim mintTotalDiveTime As Integer                                       'DiveID毎の潜水時間累計(分)

    Private Sub LinkLabelMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelMap.Click

        ' A form shown with ShowDialog is not disposed when it closes, so this method disposes it
        ' after reading the result. The URL goes in and the choice comes out through the shared
        ' gLinkFormMap object.
        Dim objFormMap As New FormMap

        '機能
        '  マップから位置情報を選択する
        '入力


        '出力


        '--------------------------------------------------
        'マップ情報の設定
        '--------------------------------------------------

        'マップURL
        gLinkFormMap.MapUrl = mstrMapUrl

        '--------------------------------------------------
        'マップの表示
        '--------------------------------------------------
        objFormMap.ShowDialog()

        '--------------------------------------------------
        '選択されたか？
        '--------------------------------------------------
        If gLinkFormMap.Status = True Then

            ' Runs only when the map dialog set Status True. A cancelled dialog leaves the labels
            ' and mstrMapUrl untouched. The labels only display values; the save reads mstrMapUrl,
            ' so updating it here keeps the stored coordinates in step.
            LabelLat.Text = gLinkFormMap.Latitude
            LabelLong.Text = gLinkFormMap.Longitude
            mstrMapUrl = gLinkFormMap.MapUrl
        End If

        '----------------------------------------
        '終了処理 
        '----------------------------------------
        objFormMap.Dispose()
        objFormMap = Nothing

    End Sub

    ''' <summary>
    ''' Opens FormMaster for the weather master and, when maintenance reports a change, reloads the
    ''' list through ControlFormEntryWeather. It then refills the combo box and reselects the item
    ''' chosen before. The air type, suit and equipment handlers follow the same steps.
    ''' </summary>
    Private Sub LinkLabelWeather_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWeather.LinkClicked

        Dim typWeather As New TypeC_FormEntryWeather '戻り値
        ' The key is captured before the dialog because items may be renamed, reordered or deleted
        ' during maintenance. Only the key, not the index, still identifies the former choice
        ' afterwards.
        Dim lngCurrentKey As Integer

        '機能
        '天気リスト設定情報
        '入力
        '出力

        ' 選択中の天気項目を取得する
        lngCurrentKey = gintFncSelectComboBoxKey(ComboBoxWeather, mobjWeatherList)

        ' マスタメンテナンス
        ' 天気のメンテナンス画面を起動
        gLinkFormMaster.Status = False
        ' Status is cleared before the dialog so that only a True set during this maintenance
        ' session triggers the reload. Key tells FormMaster which master to edit.
        gLinkFormMaster.Key = "WEATHER"
        gLinkFormMaster.LogId = gLinkFormEntry.LogId
        FormMaster.ShowDialog()

        ' メンテナンス後の項目一覧を取得
        If gLinkFormMaster.Status = True Then

            typWeather = ControlFormEntryWeather()

            ' On a failed reload the method returns early, so the combo box and mobjWeatherList
            ' both keep the old list and still match each other.
            If Not typWeather.status = msysNOERROR Then
                Exit Sub
            End If

            '項目一覧を設定
            Dim key As String
            ' The items are cleared first so the new values replace the old ones instead of being
            ' appended. They are added in the new collection's key order.
            ComboBoxWeather.Items.Clear()
            Dim objEnumerator As IEnumerator = typWeather.WeatherList.Keys.GetEnumerator()
            While (objEnumerator.MoveNext())
                key = objEnumerator.Current
                ComboBoxWeather.Items.Add(typWeather.WeatherList.Item(key))
            End While

            ' メンテナンス前に選択していた項目を選択する 
            gSubSelectComboBox(ComboBoxWeather, CType(lngCurrentKey, String), typWeather.WeatherList)
            ' The field is replaced after the refill so later key lookups, on save or at the next
            ' maintenance, use the collection the combo items now come from.
            mobjWeatherList = typWeather.WeatherList
            ' 未選択の場合は、先頭項目を選択する
            If ComboBoxWeather.SelectedIndex = -1 Then
                ' When the former key no longer exists in the new list, the first item is chosen
                ' instead. An empty list would make index 0 raise ArgumentOutOfRangeException.
                ComboBoxWeather.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the weather link, for the air type master. The previous air type key is
    ''' restored after the list is rebuilt from ControlFormEntryAirtype.
    ''' </summary>
    Private Sub LinkLabelAirtype_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAirtype.LinkClicked


        Dim typAirtype As New TypeC_FormEntryAirtype '戻り値
        Dim lngCurrentKey As Integer

        '機能
        'エアーリスト設定情報
        '入力
        '出力

        ' 選択中のエアー項目を取得する
        lngCurrentKey = gintFncSelectComboBoxKey(ComboBoxAirType, mobjAirTypeList)

        ' マスタメンテナンス
        ' エアーのメンテナンス画面を起動
        gLinkFormMaster.Status = False
        ' Selects the air type master in FormMaster. Status was cleared just before, so a True
        ' afterwards comes only from this session.
        gLinkFormMaster.Key = "AIRTYPE"
        gLinkFormMaster.LogId = gLinkFormEntry.LogId
        FormMaster.ShowDialog()

        ' メンテナンス後の項目一覧を取得
        If gLinkFormMaster.Status = True Then
            typAirtype = ControlFormEntryAirtype()

            If Not typAirtype.status = msysNOERROR Then
                Exit Sub
            End If

            '項目一覧を設定
            Dim key As String
            ComboBoxAirType.Items.Clear()
            Dim objEnumerator As IEnumerator = typAirtype.AirtypeList.Keys.GetEnumerator()
            While (objEnumerator.MoveNext())
                key = objEnumerator.Current
                ComboBoxAirType.Items.Add(typAirtype.AirtypeList.Item(key))
            End While

            ' メンテナンス前に選択していた項目を選択する 
            gSubSelectComboBox(ComboBoxAirType, CType(lngCurrentKey, String), typAirtype.AirtypeList)
            ' Replaced only after a successful reload, so ComboBoxAirType items and this
            ' collection always come from the same list.
            mobjAirTypeList = typAirtype.AirtypeList
            ' 未選択の場合は、先頭項目を選択する
            If ComboBoxAirType.SelectedIndex = -1 Then
                ComboBoxAirType.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the weather link, for the suit master, with ControlFormEntrySuit supplying the
    ''' refreshed list.
    ''' </summary>
    Private Sub LinkLabelSuit_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSuit.LinkClicked
        Dim typSuit As New TypeC_FormEntrySuit '戻り値
        Dim lngCurrentKey As Integer

        '機能
        'スーツリスト設定情報
        '入力
        '出力

        ' 選択中のスーツ項目を取得する
        lngCurrentKey = gintFncSelectComboBoxKey(ComboBoxSuit, mobjSuitList)

        ' マスタメンテナンス
        ' スーツのメンテナンス画面を起動
        gLinkFormMaster.Status = False
        ' Selects the suit master in FormMaster for this maintenance session.
        gLinkFormMaster.Key = "SUIT"
        gLinkFormMaster.LogId = gLinkFormEntry.LogId
        FormMaster.ShowDialog()

        ' メンテナンス後の項目一覧を取得
        If gLinkFormMaster.Status = True Then
            typSuit = ControlFormEntrySuit()

            If Not typSuit.status = msysNOERROR Then
                Exit Sub
            End If

            '項目一覧を設定
            Dim key As String
            ComboBoxSuit.Items.Clear()
            Dim objEnumerator As IEnumerator = typSuit.SuitList.Keys.GetEnumerator()
            While (objEnumerator.MoveNext())
                key = objEnumerator.Current
                ComboBoxSuit.Items.Add(typSuit.SuitList.Item(key))
            End While

            ' メンテナンス前に選択していた項目を選択する 
            gSubSelectComboBox(ComboBoxSuit, CType(lngCurrentKey, String), typSuit.SuitList)
            ' Kept in step with the refilled ComboBoxSuit so the save maps the selected suit to a
            ' key from the current list.
            mobjSuitList = typSuit.SuitList
            ' 未選択の場合は、先頭項目を選択する
            If ComboBoxSuit.SelectedIndex = -1 Then
                ComboBoxSuit.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Like the other master links, but equipment allows several checked items. The previous
    ''' selection is an ArrayList of keys, and no item is forced on when none remain checked.
    ''' </summary>
    Private Sub LinkLabelEquipment_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEquipment.LinkClicked

        Dim alngCurrentKey As New ArrayList     ' 選択中の装備項目
        Dim typEquipment As New TypeC_FormEntryEquipment '戻り値

        '機能
        '装備リスト設定情報
        '入力
        '出力

        ' 選択中の装備項目を全て取得する
        alngCurrentKey = garrFncSelectCheckdListBoxKey(CheckedListBoxEquioment, mobjEquiomentList)

        ' マスタメンテナンス
        ' 装備のメンテナンス画面を起動
        gLinkFormMaster.Status = False
        ' Selects the equipment master in FormMaster. Status was cleared first so only this
        ' session's result counts.
        gLinkFormMaster.Key = "EQUIPMENT"
        gLinkFormMaster.LogId = gLinkFormEntry.LogId
        FormMaster.ShowDialog()

        ' メンテナンス後の項目一覧を取得
        If gLinkFormMaster.Status = True Then

            typEquipment = ControlFormEntryEquipment()

            If Not typEquipment.status = msysNOERROR Then
                Exit Sub
            End If

            ' Here the field is updated before the refill rather than after it. Both happen before
            ' the method returns, so the end state matches the other handlers.
            mobjEquiomentList = typEquipment.EquipmentList

            '項目一覧を設定
            Dim key As String
            CheckedListBoxEquioment.Items.Clear()
            Dim objEnumerator As IEnumerator = typEquipment.EquipmentList.Keys.GetEnumerator()
            While (objEnumerator.MoveNext())
                key = objEnumerator.Current
                CheckedListBoxEquioment.Items.Add(typEquipment.EquipmentList.Item(key))
            End While

            ' メンテナンス前に選択していた項目を選択する
            gSubSelectCheckedListBox(CheckedListBoxEquioment, alngCurrentKey, typEquipment.EquipmentList)
        End If

    End Sub

    ''' <summary>
    ''' Fills the form from the load result. Items are added before the selection helpers run,
    ''' default selections come after those helpers, and the list fields are stored last. The Leave
    ''' handlers and the save depend on that finished state.
    ''' </summary>
    Private Sub FormEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim typEntryLoad As New TypeC_FormEntryLoad '戻り値

        '機能
        'ログ参照データ設定情報
        '入力
        '出力

        typEntryLoad.status = msysACCERROR
        ' No stored photo is in the list view yet, so the flag starts False and the first click on
        ' the photo tab loads them.
        mbooLoadDivePhotoFlag = False
        '項目を復元する
        ToolStripMenuItemViewLargeIcon.Checked = True
        ToolStripMenuItemViewLargeIcon.CheckState = CheckState.Indeterminate
        ' LogId 0 means there is no stored record yet, so the title reads as a new entry. Any
        ' other id is treated as an edit.
        If gLinkFormEntry.LogId = 0 Then
            Me.Text = "ログの新規登録"
        Else
            Me.Text = "ログの編集"
        End If
        ' The unit labels only show the units from the settings; the values in the text boxes are
        ' shown as loaded.
        LabelUnitPressure.Text = gtypSetting.UnitPressure
        LabelUnitTemperature1.Text = gtypSetting.UnitTemperature
        LabelUnitTemperature2.Text = gtypSetting.UnitTemperature
        LabelUnitWeight.Text = gtypSetting.UnitWeight
        '--------------------------------------------------
        'ログデータの参照定情報を取得
        '--------------------------------------------------
        mSubWaitOff()
        ' EntryFlag, LogId and CopyLogId are passed as the caller set them in gLinkFormEntry. The
        ' result carries both the record's values and every pick list.
        typEntryLoad = ControlFormEntryLoad(gLinkFormEntry.EntryFlag, gLinkFormEntry.LogId, gLinkFormEntry.CopyLogId)

        '--------------------------------------------------
        'エラーが発生した場合
        '--------------------------------------------------
        If Not typEntryLoad.status = msysNOERROR Then
            ' Without valid load data the form shows an error and closes before any control or
            ' field is filled.
            MsgBox("ログデータが表示できません", MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End If

        '--------------------------------------------------
        '潜水地項目を設定
        '--------------------------------------------------
        Dim strLocation As String
        ComboBoxLocation.Items.Clear()
        ' Location items are plain strings in the order of LocationList. That order must match the
        ' map lists filled next.
        Dim objEnumerator As IEnumerator = typEntryLoad.LocationList.GetEnumerator()
        While (objEnumerator.MoveNext())
            strLocation = objEnumerator.Current
            ComboBoxLocation.Items.Add(strLocation)
        End While
        Dim lngCount As Integer
        ' The loop runs over MapLatList's count. MapLongList and MapUrlList need at least as many
        ' entries, in the same order as LocationList, so a combo index picks matching coordinates.
        For lngCount = 0 To typEntryLoad.MapLatList.Count - 1
            mobjMapLatList.Add(typEntryLoad.MapLatList.Item(lngCount))
            mobjMapLongList.Add(typEntryLoad.MapLongList.Item(lngCount))
            mobjMapUrlList.Add(typEntryLoad.MapUrlList.Item(lngCount))
        Next

        '--------------------------------------------------
        'バディ項目を設定
        '--------------------------------------------------
        Dim strBuddy As String
        ComboBoxBuddy.Items.Clear()
        ' Buddy, service and guide are free-text combo boxes: the strings are suggestions, and the
        ' record's own value is set through Text below.
        objEnumerator = typEntryLoad.BuddyList.GetEnumerator()
        While (objEnumerator.MoveNext())
            strBuddy = objEnumerator.Current
            ComboBoxBuddy.Items.Add(strBuddy)
        End While

        '--------------------------------------------------
        'サービス項目を設定
        '--------------------------------------------------
        Dim strService As String
        ComboBoxService.Items.Clear()
        objEnumerator = typEntryLoad.ServiceList.GetEnumerator()
        While (objEnumerator.MoveNext())
            strService = objEnumerator.Current
            ComboBoxService.Items.Add(strService)
        End While

        '--------------------------------------------------
        'ガイド項目を設定
        '--------------------------------------------------
        Dim strGuide As String
        ComboBoxGuide.Items.Clear()
        objEnumerator = typEntryLoad.GuideList.GetEnumerator()
        While (objEnumerator.MoveNext())
            strGuide = objEnumerator.Current
            ComboBoxGuide.Items.Add(strGuide)
        End While

        '--------------------------------------------------
        'エントリ項目を設定
        '--------------------------------------------------
        Dim strEntryKey As String
        ComboBoxEntry.Items.Clear()
        ' For keyed lists the display value is added for each key in collection order, so the item
        ' index follows the key order used when the key is looked up again.
        objEnumerator = typEntryLoad.EntryList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strEntryKey = objEnumerator.Current
            ComboBoxEntry.Items.Add(typEntryLoad.EntryList.Item(strEntryKey))
        End While

        '--------------------------------------------------
        'エアータイプ項目を設定
        '--------------------------------------------------
        Dim strAirTypeKey As String
        ComboBoxAirType.Items.Clear()
        objEnumerator = typEntryLoad.AirTypeList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strAirTypeKey = objEnumerator.Current
            ComboBoxAirType.Items.Add(typEntryLoad.AirTypeList.Item(strAirTypeKey))
        End While

        '--------------------------------------------------
        'スーツ項目を設定
        '--------------------------------------------------
        Dim strSuitKey As String
        ComboBoxSuit.Items.Clear()
        objEnumerator = typEntryLoad.SuitList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strSuitKey = objEnumerator.Current
            ComboBoxSuit.Items.Add(typEntryLoad.SuitList.Item(strSuitKey))
        End While

        '--------------------------------------------------
        '天気項目を設定
        '--------------------------------------------------
        Dim strWeatherKey As String
        ComboBoxWeather.Items.Clear()
        objEnumerator = typEntryLoad.WeatherList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strWeatherKey = objEnumerator.Current
            ComboBoxWeather.Items.Add(typEntryLoad.WeatherList.Item(strWeatherKey))
        End While

        '--------------------------------------------------
        '装備項目を設定
        '--------------------------------------------------
        Dim strEquipmentKey As String
        CheckedListBoxEquioment.Items.Clear()
        objEnumerator = typEntryLoad.EquiomentList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strEquipmentKey = objEnumerator.Current
            CheckedListBoxEquioment.Items.Add(typEntryLoad.EquiomentList.Item(strEquipmentKey))
        End While

        '--------------------------------------------------
        '容器項目を設定
        '--------------------------------------------------
        Dim strTankTypeKey As String
        ComboBoxTankType.Items.Clear()
        objEnumerator = typEntryLoad.TankTypeList.Keys.GetEnumerator()
        While (objEnumerator.MoveNext())
            strTankTypeKey = objEnumerator.Current
            ComboBoxTankType.Items.Add(typEntryLoad.TankTypeList.Item(strTankTypeKey))
        End While
        '--------------------------------------------------
        'ログデータ
        '--------------------------------------------------
        marrDivePhoto = typEntryLoad.DivePhotoList
        DateTimePickerDiveDate.Value = typEntryLoad.DiveDate                        'ダイブ日付
        ' Stored before mSubDiveIDTimeDiff runs, because the total label is built from this field.
        mintTotalDiveTime = typEntryLoad.DiveTotalTime                               'ダイブID毎の潜水時間累計
        ComboBoxLocation.Text = typEntryLoad.Location                                '潜水地
        ' The labels are set after the location text, so they show the coordinates from the
        ' record's own map URL. mstrMapUrl is likewise assigned at the end of this method.
        LabelLat.Text = gdblFncLatitude(typEntryLoad.MapUrl)                         '緯度
        LabelLong.Text = gdblFncLongitude(typEntryLoad.MapUrl)                       '経度
        TextBoxStartTime.Text = gstrFncFormatTime(typEntryLoad.StartTime)            '開始時間
        TextBoxEndTime.Text = gstrFncFormatTime(typEntryLoad.EndTime)                '終了時間
        TextBoxStartPressue.Text = gstrFncFormatNumeric(typEntryLoad.StartPressue)   '開始圧
        TextBoxEndPressue.Text = gstrFncFormatNumeric(typEntryLoad.EndPressue)       '終了圧
        TextBoxAveDepth.Text = gstrFncFormatNumeric(typEntryLoad.AveDepth)           '平均深度
        TextBoxMaxDepth.Text = gstrFncFormatNumeric(typEntryLoad.MaxDepth)           '深度
        CheckBoxSafeFlag.Checked = typEntryLoad.SafetyFlag                           '安全停止フラグ
        TextBoxSafeDepth.Text = gstrFncFormatNumeric(typEntryLoad.SafetyDepth)       '安全停止深度
        TextBoxSafeTime.Text = gstrFncFormatNumeric(typEntryLoad.SafetyTime)         '安全停止時間
        TextBoxTemperature.Text = gstrFncFormatNumeric(typEntryLoad.Temperature)     '気温
        TextBoxMinWaterTemp.Text = gstrFncFormatNumeric(typEntryLoad.MinWaterTemp)   '水温（最低）
        TextBoxMaxWaterTemp.Text = gstrFncFormatNumeric(typEntryLoad.MaxWaterTemp)   '水温（最高）
        TextBoxTransparency.Text = gstrFncFormatNumeric(typEntryLoad.Transparency)   '透明度
        CheckBoxWave.Checked = typEntryLoad.Wave                                     '波
        CheckBoxFlow.Checked = typEntryLoad.Flow                                     '流れ
        CheckBoxSurf.Checked = typEntryLoad.Surf                                     'サーフ
        CheckBoxSwell.Checked = typEntryLoad.Swell                                   'うねり
        CheckBoxOthersFlag.Checked = typEntryLoad.OthersFlag                         'その他フラグ
        TextBoxOthers.Text = typEntryLoad.Others                                     'その他
        TextBoxTankCapacity.Text = gstrFncFormatNumeric(typEntryLoad.TankCapacity)   'タンク容量
        TextBoxWeight.Text = gstrFncFormatNumeric(typEntryLoad.Weight)               'ウェイト
        ComboBoxBuddy.Text = typEntryLoad.Buddy                                      'バディ
        ComboBoxService.Text = typEntryLoad.Service                                  'サービス
        ComboBoxGuide.Text = typEntryLoad.Guide                                      'ガイド
        TextBoxComment.Text = typEntryLoad.Comment                                   'コメント

        '--------------------------------------------------
        'リストの選択項目の設定
        '--------------------------------------------------
        Call gSubSelectComboBox(ComboBoxEntry, CType(typEntryLoad.Entry, String), typEntryLoad.EntryList)                '項目を選択
        ' Each stored key is converted to String and matched against the collection that filled
        ' the combo box, so the item whose key equals the record's value becomes selected.
        Call gSubSelectComboBox(ComboBoxWeather, CType(typEntryLoad.Weather, String), typEntryLoad.WeatherList)          '項目を選択
        Call gSubSelectComboBox(ComboBoxTankType, CType(typEntryLoad.TankType, String), typEntryLoad.TankTypeList)       '項目を選択
        Call gSubSelectComboBox(ComboBoxAirType, CType(typEntryLoad.AirType, String), typEntryLoad.AirTypeList)          '項目を選択
        Call gSubSelectComboBox(ComboBoxSuit, CType(typEntryLoad.Suit, String), typEntryLoad.SuitList)                   '項目を選択
        ' Equipment passes the record's list of selected keys, and each matching entry in the
        ' checked list is checked.
        Call gSubSelectCheckedListBox(CheckedListBoxEquioment, typEntryLoad.EquiomentSelectList, typEntryLoad.EquiomentList)                                '項目を選択

        '--------------------------------------------------
        '未設定の場合、先頭を選択する
        '--------------------------------------------------
        If ComboBoxEntry.SelectedIndex = -1 Then                                             'エントリー未設定の場合
            ' A new record, or a stored key missing from the list, leaves no selection, so the
            ' first item is used. This assumes each list has at least one item; on an empty list,
            ' index 0 raises ArgumentOutOfRangeException.
            ComboBoxEntry.SelectedIndex = 0                                                  '先頭を選択
        End If
        If ComboBoxWeather.SelectedIndex = -1 Then                                           '天気未設定の場合
            ComboBoxWeather.SelectedIndex = 0                                                '先頭を選択
        End If
        If ComboBoxTankType.SelectedIndex = -1 Then                                          'タンク形状未設定の場合
            ComboBoxTankType.SelectedIndex = 0                                               '先頭を選択
        End If
        If ComboBoxAirType.SelectedIndex = -1 Then                                           'エアー未設定の場合
            ComboBoxAirType.SelectedIndex = 0                                                '先頭を選択
        End If
        If ComboBoxSuit.SelectedIndex = -1 Then                                              'スーツ未設定の場合
            ComboBoxSuit.SelectedIndex = 0                                                   '先頭を選択
        End If

        '--------------------------------------------------
        ' Dive ID毎潜水時間
        '--------------------------------------------------
        mSubDiveIDTimeDiff(gLinkFormEntry.LogNo, mintTotalDiveTime)

        '--------------------------------------------------
        '一覧をローカルに格納
        '--------------------------------------------------
        mobjEntryList = typEntryLoad.EntryList
        ' The lists are kept only after the form has been filled. The save, the master links and
        ' the location handler read these fields afterwards.
        mobjWeatherList = typEntryLoad.WeatherList
        mobjTankTypeList = typEntryLoad.TankTypeList
        mobjAirTypeList = typEntryLoad.AirTypeList
        mobjSuitList = typEntryLoad.SuitList
        mobjEquiomentList = typEntryLoad.EquiomentList
        ' Assigned last, so the record's own URL is the one in force once loading ends, even if
        ' earlier steps touched the location.
        mstrMapUrl = typEntryLoad.MapUrl

    End Sub

    ''' <summary>
    ''' Checks the location, copies every control into the save input, calls ControlFormEntryOk and
    ''' reports the outcome through gLinkFormEntry. The form then closes whether the save succeeded
    ''' or not.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        Dim typEntryIn As New TypeC_FormEntryOk_in  '入力
        Dim typEntryOut As New TypeC_FormEntryOk_out  '出力

        '機能
        'ログデータを更新する
        '入力
        '出力

        '--------------------------------------------------
        '入力項目チェックをする
        '--------------------------------------------------
        If ComboBoxLocation.Text = "" Then
            ' Location is the only required field checked here. The numeric and time boxes rely on
            ' their Leave handlers for formatting.
            MsgBox("潜水地を入力して下さい。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        '--------------------------------------------------
        'トラン情報をセットする
        '--------------------------------------------------
        typEntryIn.EntryFlag = gLinkFormEntry.EntryFlag                                                '更新区分
        ' LogId is 0 for a new record, as FormEntry_Load also assumes when choosing the title.
        typEntryIn.Id = gLinkFormEntry.LogId                                                           'トランID
        ' Combo selections are turned back into master keys through the collections kept in the
        ' fields, so the saved value is a key, not display text.
        typEntryIn.AirType = gintFncSelectComboBoxKey(ComboBoxAirType, mobjAirTypeList)                'エアータイプ
        typEntryIn.AveDepth = gdecFncConvDecimal(TextBoxAveDepth.Text)                                 '平均深度Avg.Depth
        typEntryIn.Buddy = Trim(ComboBoxBuddy.Text)                                                    'バディ
        typEntryIn.Comment = TextBoxComment.Text                                                       'コメント
        typEntryIn.DiveDate = DateTimePickerDiveDate.Value                                             '潜水日
        typEntryIn.Entry = gintFncSelectComboBoxKey(ComboBoxEntry, mobjEntryList)                      'エントリー
        typEntryIn.EndPressue = gdecFncConvDecimal(TextBoxEndPressue.Text)                             'タンク圧（ｋｇ）－終了時
        ' CDate needs text that parses as a time. For any other text it raises
        ' InvalidCastException before anything is saved. The start time below has the same
        ' requirement.
        typEntryIn.EndTime = CDate(TextBoxEndTime.Text)                                                '潜水終了時間
        typEntryIn.Flow = CheckBoxFlow.Checked                                                         '流れ
        typEntryIn.Guide = Trim(ComboBoxGuide.Text)                                                    'ガイド
        typEntryIn.Location = Trim(ComboBoxLocation.Text)                                              '潜水場所
        ' Latitude and longitude are derived from mstrMapUrl, not from the labels, so the stored
        ' coordinates always match the stored URL.
        typEntryIn.Map1 = gdblFncLatitude(mstrMapUrl)                                                  'マップ緯度情報
        typEntryIn.Map2 = gdblFncLongitude(mstrMapUrl)                                                 'マップ経度情報
        typEntryIn.MapUrl = mstrMapUrl                                                                 'マップURL
        typEntryIn.MaxDepth = gdecFncConvDecimal(TextBoxMaxDepth.Text)                                 '深度（Max.Depth）
        typEntryIn.MaxWaterTemp = gdecFncConvDecimal(TextBoxMaxWaterTemp.Text)                         '水温（最高）[℃]
        typEntryIn.MinWaterTemp = gdecFncConvDecimal(TextBoxMinWaterTemp.Text)                         '水温（最低）[℃]
        typEntryIn.Others = TextBoxOthers.Text                                                         'その他
        typEntryIn.OthersFlag = CheckBoxOthersFlag.Checked                                             'その他フラグ
        typEntryIn.SafetyDepth = gdecFncConvDecimal(TextBoxSafeDepth.Text)                             '安全停止の深度CD 安全停止時間の深度
        typEntryIn.SafetyFlag = CheckBoxSafeFlag.Checked                                               '安全停止の実施有無SF フラグ
        typEntryIn.SafetyTime = gdecFncConvDecimal(TextBoxSafeTime.Text)                               '安全停止時間(分)SD 
        typEntryIn.Service = ComboBoxService.Text                                                      'サービス
        typEntryIn.StartPressue = gdecFncConvDecimal(TextBoxStartPressue.Text)                         'タンク圧（ｋｇ）－開始時
        typEntryIn.StartTime = CDate(TextBoxStartTime.Text)                                            '潜水開始時間
        typEntryIn.Suit = gintFncSelectComboBoxKey(ComboBoxSuit, mobjSuitList)                         'スーツ
        typEntryIn.Surf = CheckBoxSurf.Checked                                                         'サーフ
        typEntryIn.Swell = CheckBoxSwell.Checked                                                       'うねり
        typEntryIn.TankCapacity = gdecFncConvDecimal(TextBoxTankCapacity.Text)                         '容量
        typEntryIn.TankType = gintFncSelectComboBoxKey(ComboBoxTankType, mobjTankTypeList)             '形状
        typEntryIn.Temperature = gdecFncConvDecimal(TextBoxTemperature.Text)                           '気温
        typEntryIn.Transparency = gdecFncConvDecimal(TextBoxTransparency.Text)                         '透明度
        typEntryIn.Wave = CheckBoxWave.Checked                                                         '波
        typEntryIn.Weather = gintFncSelectComboBoxKey(ComboBoxWeather, mobjWeatherList)                '天気
        typEntryIn.Weight = gdecFncConvDecimal(TextBoxWeight.Text)                                     'ウェイト
        ' Equipment is saved as an ArrayList of the keys of all checked items.
        typEntryIn.SelectEquipmentKey = garrFncSelectCheckdListBoxKey(CheckedListBoxEquioment, mobjEquiomentList) '装備
        ' The paths come from the list view items. The flag tells the save step whether the stored
        ' photos were ever loaded into that list view.
        typEntryIn.DivePhotoPath = garrFncListViewItem(ListViewImage)                                  '写真パス
        typEntryIn.DivePhotoFlag = mbooLoadDivePhotoFlag                                               '写真取込済フラグ

        '--------------------------------------------------
        '更新処理
        '--------------------------------------------------
        typEntryOut = ControlFormEntryOk(typEntryIn)


        '--------------------------------------------------
        '更新完了の場合
        '--------------------------------------------------
        If typEntryOut.status = msysNOERROR Then

            '------------------------------
            '更新結果を出力
            '------------------------------
            gLinkFormEntry.Status = True
            ' The returned id lets the caller find the record, which matters for a new entry that
            ' had id 0.
            gLinkFormEntry.LogId = typEntryOut.LogId
            ' The date part is converted with CStr, a space and the start time text are appended,
            ' and the joined string is parsed again. With a start time of 09:30 the result is that
            ' day at 09:30.
            gLinkFormEntry.DiveDateTime = CDate(CStr(DateTimePickerDiveDate.Value.Date) & " " & TextBoxStartTime.Text)
            gLinkFormEntry.Location = typEntryIn.Location
            ' The entry is passed back as its display text, not its key.
            gLinkFormEntry.Entry = ComboBoxEntry.Text

        Else '更新エラーの場合

            ' On failure the caller sees Status False, and the form still closes below, so the
            ' edits are dropped.
            gLinkFormEntry.Status = False
            MsgBox("ログ情報が更新できませんでした", MsgBoxStyle.Critical)

        End If

        '----------------------------------------
        '終了処理 
        '----------------------------------------
        Me.Close()

    End Sub

    ''' <summary>
    ''' Formats the start time through gSubLeaveCheckTime, then recomputes the dive minutes so the
    ''' total label reflects the formatted text.
    ''' </summary>
    Private Sub TextBoxStartTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxStartTime.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckTime(TextBoxStartTime)
        Call mSubDiveIDTimeDiff(gLinkFormEntry.LogNo, mintTotalDiveTime)
    End Sub

    ''' <summary>
    ''' Same as the start time handler. Either box changing can alter the minutes shown in
    ''' TextBoxTime.
    ''' </summary>
    Private Sub TextBoxEndTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEndTime.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckTime(TextBoxEndTime)
        Call mSubDiveIDTimeDiff(gLinkFormEntry.LogNo, mintTotalDiveTime)
    End Sub

    ''' <summary>
    ''' Pressures go through gSubLeaveCheckNumeric. Depths, safety stop, temperatures, transparency,
    ''' tank capacity and weight go through gSubLeaveCheckNumericV9.
    ''' </summary>
    Private Sub TextBoxSafeDepth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSafeDepth.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxSafeDepth)
    End Sub

    Private Sub TextBoxSafeTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSafeTime.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxSafeTime)
    End Sub

    ''' <summary>
    ''' Start and end pressure are the only boxes formatted with gSubLeaveCheckNumeric rather than
    ''' the V9 variant.
    ''' </summary>
    Private Sub TextBoxStartPressue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxStartPressue.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumeric(TextBoxStartPressue)
    End Sub

    Private Sub TextBoxEndPressue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEndPressue.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumeric(TextBoxEndPressue)
    End Sub

    Private Sub TextBoxAveDepth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAveDepth.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxAveDepth)
    End Sub

    Private Sub TextBoxMaxDepth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMaxDepth.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxMaxDepth)
    End Sub

    Private Sub TextBoxTemperature_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTemperature.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxTemperature)
    End Sub

    Private Sub TextBoxMinWaterTemp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMinWaterTemp.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxMinWaterTemp)
    End Sub

    Private Sub TextBoxMaxWaterTemp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMaxWaterTemp.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxMaxWaterTemp)
    End Sub

    Private Sub TextBoxTransparency_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTransparency.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxTransparency)
    End Sub

    Private Sub TextBoxTankCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTankCapacity.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxTankCapacity)
    End Sub

    Private Sub TextBoxWeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWeight.Leave
        '機能
        '入力チェック後鼻出力フォーマットを整形する
        '入力
        '出力
        Call gSubLeaveCheckNumericV9(TextBoxWeight)
    End Sub

    ''' <summary>
    ''' gSubProcessStart opens the full path with the program associated with the file type
    ''' (xdg-open on Unix). On Windows a missing file or a missing association throws.
    ''' </summary>
    Private Sub ListViewImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewImage.DoubleClick

        '機能
        'ダブルクリック時にビューアで表示する
        '入力
        '出力

        '選択されていない場合は処理しない
        If ListViewImage.SelectedItems.Count = 0 Then
            ' The open menu item calls this handler too. With nothing selected, both paths stop
            ' here instead of reading an empty collection, and with several selected only the
            ' first is opened.
            Exit Sub
        End If

        'ビューアで表示する
        gSubProcessStart(ListViewImage.SelectedItems.Item(0).Text)

    End Sub

    ''' <summary>
    ''' Adds each dropped file as a thumbnail, with the wait cursor and progress bar shown for the
    ''' whole batch.
    ''' </summary>
    Private Sub ListViewImage_DragDrop(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles ListViewImage.DragDrop
        'ドロップしたファイルのフルパスの配列を取得
        mSubWaitOn()
        Dim strFileNames As String
        ' FileDrop data is an array of full paths. A path that cannot be read as an image, such as
        ' a folder or non-image file, ends in the message inside mSubListViewImageSet and the loop
        ' continues.
        For Each strFileNames In CType(e.Data.GetData(DataFormats.FileDrop), String())
            'リストに表示
            Call mSubListViewImageSet(strFileNames)
            ' Lets the form repaint and process pending events between files, so the progress bar
            ' stays visible during long batches.
            Application.DoEvents()
        Next
        mSubWaitOff()
    End Sub

    Private Sub ListViewImage_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListViewImage.DragEnter
        ' Only file drops are accepted; any other data shows the no-drop cursor and DragDrop is
        ' not raised for it.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドラッグされているデータがファイルならOKにする
            e.Effect = DragDropEffects.Move
        Else
            'ファイル以外ならNOにする
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Used by drag-and-drop, the insert menu and the photo tab's first load. The path serves as
    ''' the image key, item key, item text and image key of the list item, and the delete menu
    ''' removes entries through that key.
    ''' </summary>
    Private Sub mSubListViewImageSet(ByVal FileName As String)
        Dim img As Image

        'イメージの取得
        Try
            '実際にファイルを開いてサムネイル作成
            img = Image.FromFile(FileName)
            ' Thumbnails are made at 105 by 65 to fit the large-icon view.
            Dim thumbImage As Image = _
                gimgFncCreateThumbnail(img, 105, 65)
            'アイコン表示用の ImageList にイメージ追加
            Me.ImageListPhoto.Images.Add(FileName, thumbImage)
            'アイテム追加
            Me.ListViewImage.Items.Add(FileName, FileName, FileName)

            '後始末
            img.Dispose()
            ' Disposing the loaded image releases the file, which Image.FromFile holds open while
            ' the image exists. The thumbnail stays: Mono's image list reads it only when it draws.

        Catch ex As Exception
            ' Any exception, such as a missing file or one that is not an image, shows one message
            ' naming the file, and nothing is added for it.
            MsgBox(FileName & "は読込みできませんでした。", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the stored photos into the list view the first time the third tab is clicked. Later
    ''' clicks do nothing because of the flag.
    ''' </summary>
    Private Sub TabControlMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlMain.Click

        '機能
        '画像ロードの制御
        '入力
        '出力
        'タブ3が選択されていて、ロード済でない場合に画像ロードを実行する

        If TabControlMain.SelectedIndex = 2 _
        And mbooLoadDivePhotoFlag = False Then
            'waitモードON
            mSubWaitOn()

            '全部クリア
            ImageListPhoto.Images.Clear()
            ' ListView.Clear also removes the columns, so the single column is added back, 10
            ' pixels narrower than the control.
            ListViewImage.Clear()
            ListViewImage.Columns.Add("ファイル", ListViewImage.Width - 10)
            'リストにアイテムを順番に追加
            Dim lngCount As Integer
            ' Walks the paths from the load result in order. Each one that loads becomes an item;
            ' failures only show a message.
            For lngCount = 0 To marrDivePhoto.Count - 1
                'リストに表示
                Call mSubListViewImageSet(CType(marrDivePhoto.Item(lngCount), String))
                Application.DoEvents()
            Next
            'ロード済みフラグをセット
            mbooLoadDivePhotoFlag = True

            'waitモードOFF
            mSubWaitOff()

        End If
    End Sub

    ''' <summary>
    ''' Shows the wait cursor and progress bar, with DoEvents so both are painted before the long
    ''' work starts.
    ''' </summary>
    Private Sub mSubWaitOn()
        '機能
        'WAITツール起動を起動する
        '入力
        '出力
        Me.Cursor = Cursors.WaitCursor
        Me.ProgressBarWait.Visible = True
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Restores the cursor and hides the progress bar, again painting immediately through DoEvents.
    ''' </summary>
    Private Sub mSubWaitOff()
        '機能
        'WAITツール起動を停止する
        '入力
        '出力
        Me.Cursor = Cursors.Default
        Me.ProgressBarWait.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The two view menu items act as a pair: choosing one checks it, unchecks the other and
    ''' switches the list view between details and large icons.
    ''' </summary>
    Private Sub ToolStripMenuItemViewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewList.Click

        '************************************************************************
        '機能：ビューを一覧に変える
        '引数：
        '戻値：
        ' 
        '備考：
        '************************************************************************

        ToolStripMenuItemViewList.Checked = True
        ToolStripMenuItemViewList.CheckState = CheckState.Indeterminate
        ToolStripMenuItemViewLargeIcon.Checked = False
        ListViewImage.View = View.Details
    End Sub

    ''' <summary>
    ''' Switches back to thumbnails and checks this item while unchecking the list item.
    ''' </summary>
    Private Sub ToolStripMenuItemViewLargeIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewLargeIcon.Click

        '************************************************************************
        '機能：ビューを縮小版にかえる。
        '引数：
        '戻値：
        ' 
        '備考：
        '************************************************************************

        ToolStripMenuItemViewLargeIcon.Checked = True
        ToolStripMenuItemViewLargeIcon.CheckState = CheckState.Indeterminate
        ToolStripMenuItemViewList.Checked = False
        ListViewImage.View = View.LargeIcon

    End Sub


    ''' <summary>
    ''' Shows this dive's minutes when both times parse and the end is not before the start, then
    ''' prints the log number with the running total. For example, 09:30 to 10:15 gives 45, and with
    ''' DiveTotalTime 1200 and LogNo 12 the label reads No.12 / Total Time:1,245min.
    ''' </summary>
    Private Sub mSubDiveIDTimeDiff(ByVal LogNo As Integer, ByVal DiveTotalTime As Integer)
        '機能
        'ダイブID毎に潜水時間と累計を算出する
        '入力
        'LogNo ログNo
        'DiveTotalTime　累計時間
        '出力

        '--------------------------------------------------
        '潜水時間を表示する
        '--------------------------------------------------
        If IsDate(TextBoxStartTime.Text) And IsDate(TextBoxEndTime.Text) Then  '終了、開始時刻に入力がある場合
            ' An end earlier than the start gives a negative difference, so the minutes box is
            ' blanked rather than showing a negative value.
            If DateDiff(DateInterval.Minute, CDate(TextBoxStartTime.Text), CDate(TextBoxEndTime.Text)) < 0 Then
                TextBoxTime.Text = ""
            Else
                TextBoxTime.Text = DateDiff(DateInterval.Minute, CDate(TextBoxStartTime.Text), CDate(TextBoxEndTime.Text))
            End If
        Else
            TextBoxTime.Text = ""
        End If

        '--------------------------------------------------
        'Total timeを表示する
        '--------------------------------------------------
        If TextBoxTime.Text = "" Then
            ' With no valid minutes, the total shows the stored sum alone, formatted with
            ' thousands separators.
            LabelDiveIDTotalTime.Text = "No." & LogNo & " / Total Time:" _
            & Format(DiveTotalTime, "#,##0") & "min"
        Else
            LabelDiveIDTotalTime.Text = "No." & LogNo & " / Total Time:" _
            & Format(DiveTotalTime + CInt(TextBoxTime.Text), "#,##0") & "min"
        End If

    End Sub

    ''' <summary>
    ''' Status False tells the caller nothing was saved, the same result as a failed save.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        '機能
        'キャンセルした場合
        '入力
        '出力
        gLinkFormEntry.Status = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then removes every selected photo from the list view and its
    ''' thumbnail from the image list. The files on disk are not touched.
    ''' </summary>
    Private Sub ToolStripMenuItemPhotoDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPhotoDelete.Click
        Dim arrayListView As New ArrayList 'リストビュー元情報
        Dim intRet As MsgBoxResult
        Dim lngCounter As Integer


        '機能
        '選択中のリストを削除する
        '入力
        '出力

        '--------------------------------------------------
        '削除の確認（処理中止の場合）
        '--------------------------------------------------
        intRet = MsgBox("削除してもよろしいですか？", _
                        MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        ' No is the default button, so pressing Enter in the prompt keeps the photos.
        If intRet = MsgBoxResult.No Then
            Exit Sub
        End If

        '--------------------------------------------------
        'リストの設定
        '--------------------------------------------------

        '選択事項を格納
        For lngCounter = 0 To ListViewImage.SelectedItems.Count - 1
            ' The selected paths are copied first because removing items while walking
            ' SelectedItems would change that collection during the loop.
            arrayListView.Add(ListViewImage.SelectedItems(lngCounter).Text)
        Next

        '選択事項を削除
        For lngCounter = 0 To arrayListView.Count - 1
            'リストビューコントロールから削除
            Me.ListViewImage.Items.RemoveByKey(CType(arrayListView.Item(lngCounter), String))
            'イメージリストから削除
            Me.ImageListPhoto.Images.RemoveByKey(CType(arrayListView.Item(lngCounter), String))
        Next
    End Sub

    ''' <summary>
    ''' Reuses the double-click handler, which ignores its arguments, so passing Nothing for both is
    ''' enough.
    ''' </summary>
    Private Sub ToolStripMenuItemPhotoOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPhotoOpen.Click

        '機能
        '選択中の写真を開く
        '入力
        '出力
        Call ListViewImage_DoubleClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lets the user pick one or more image files and adds each as a thumbnail, as drag-and-drop
    ''' does.
    ''' </summary>
    Private Sub ToolStripMenuItemPhotoInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPhotoInsert.Click
        Dim strFileName As String

        '機能
        '写真を追加する
        '入力
        '出力

        '--------------------------------------------------
        'ダイアログボックスの初期設定
        '--------------------------------------------------
        OpenFileDialogPhoto.Title = "写真の追加"
        OpenFileDialogPhoto.Filter = "Images (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*"
        ' FileName is cleared before the dialog, so it is still empty afterwards when the dialog
        ' is cancelled. That is how the check below detects a cancel.
        OpenFileDialogPhoto.FileName = ""
        OpenFileDialogPhoto.Multiselect = True
        '--------------------------------------------------
        'ダイアログを表示 
        '--------------------------------------------------
        OpenFileDialogPhoto.ShowDialog()
        '--------------------------------------------------
        '選択しなかった場合処理を中止
        '--------------------------------------------------
        If OpenFileDialogPhoto.FileName = "" Then
            Exit Sub
        End If
        'waitモードON
        mSubWaitOn()

        '--------------------------------------------------
        '選択した項目をリストに追加
        '--------------------------------------------------
        For Each strFileName In OpenFileDialogPhoto.FileNames
            'リストに追加
            Call mSubListViewImageSet(strFileName)
            Application.DoEvents()
        Next

        'waitモードOFF
        mSubWaitOff()

    End Sub

    ''' <summary>
    ''' Clears the position: the labels show 0 and the URL becomes empty, so the save derives the
    ''' coordinates from an empty URL.
    ''' </summary>
    Private Sub ToolStripMenuItemMapClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMapClear.Click
        LabelLat.Text = "0"
        LabelLong.Text = "0"
        mstrMapUrl = ""
    End Sub

    ''' <summary>
    ''' Copies the coordinates and URL stored for the chosen location. This relies on the map lists
    ''' being index-aligned with ComboBoxLocation's items as built in FormEntry_Load.
    ''' </summary>
    Private Sub ComboBoxLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLocation.SelectedIndexChanged
        LabelLat.Text = mobjMapLatList.Item(ComboBoxLocation.SelectedIndex)
        LabelLong.Text = mobjMapLongList.Item(ComboBoxLocation.SelectedIndex)
        mstrMapUrl = mobjMapUrlList.Item(ComboBoxLocation.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Lets the Delete key remove the selected photos, going through the same confirmation as the
    ''' menu item.
    ''' </summary>
    Private Sub ListViewImage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewImage.KeyUp

        '機能
        '選択中の写真を削除する
        '入力
        '出力

        If e.KeyData = Keys.Delete Then '削除のキーが押された場合
            ' With nothing selected, the confirmation still appears, and the removal loops then
            ' find no items to remove.
            Call ToolStripMenuItemPhotoDelete_Click(sender, e)
        End If
    End Sub

End Class
