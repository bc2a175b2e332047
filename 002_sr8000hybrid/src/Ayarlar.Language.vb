' Switches the visible wording of this settings form between Turkish and English, and also
' rewrites captions on Sek_Oku and frmArizali so that all three follow the same language. DilDegis
' reads the shared Lisan value to pick a branch and Demomu to decide the Sek_Oku title suffix. It
' then assigns fixed strings to each control's Text. Nothing is read back from the controls and no
' setting values change, only their labels. Captions change only when DilDegis runs, so a new
' Lisan value shows on screen only after the next call.
Partial Friend Class Ayarlar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole effect is overwriting Text properties.
    ''' Each call sets every listed caption afresh from Lisan, so calling it twice with the same
    ''' Lisan leaves the same texts. A control that is set in only one branch keeps whatever text it
    ''' already had when the other language is chosen.
    ''' </summary>
    Public Sub DilDegis()
        ' With On Error Resume Next, an exception on any assignment, such as a control not being
        ' reachable or a tab index out of range, is swallowed and execution moves to the next
        ' line. One failing caption therefore never stops the rest, but it also leaves no trace.
        On Error Resume Next
        ' Only the values 0 and 1 are handled; any other Lisan value matches no Case, so the
        ' method returns without changing any caption.
        Select Case Lisan
            Case 0 'Turkce
                ' The DEMO suffix is added only when Demomu equals exactly 1; 0 or any other
                ' number gives the plain title. For example, Lisan 0 with Demomu 1 titles Sek_Oku
                ' "Okuma Programı Sürüm 3.06 - DEMO".
                If Demomu = 1 Then
                    Sek_Oku.Text = "Okuma Programı Sürüm 3.06 - DEMO"
                Else
                    Sek_Oku.Text = "Okuma Programı Sürüm 3.06"
                End If

                ' Group captions on this form come first; the frames and the option buttons inside
                ' them are labelled independently, so a frame keeps its own text even if its
                ' children fail to update.
                Frame4.Text = "Ayarlar" 'Frame4.Caption
                Frame3.Text = "Çift Çıkış Tep." 'Frame3.Caption
                Frame5.Text = "Çift Yüzlü Mak." 'Frame5.Caption
                Frame6.Text = "Çift Yüzlü Kağ." 'Frame6.Caption
                ' The six _Option2_ captions come in yes/no pairs (Var/Yok, then Evet/Hayır
                ' twice); the English branch fills the same six indices with Yes/No in the same
                ' order, so index parity decides which answer each button shows.
                _Option2_2.Text = "Var" 'Option2(2).Caption
                _Option2_3.Text = "Yok" 'Option2(3).Caption
                _Option2_4.Text = "Evet" 'Option2(4).Caption
                _Option2_5.Text = "Hayır" 'Option2(5).Caption
                _Option2_6.Text = "Evet" 'Option2(6).Caption
                _Option2_7.Text = "Hayır" 'Option2(7).Caption
                Command4.Text = "Çıkış" 'Command4.Caption
                Label3.Text = "Dosya Uzantısı" 'Label3.Caption
                Frame10.Text = "Hata Durumunda" 'Frame10.Caption
                Check2.Text = "Dursun" 'Check2.Caption
                Frame21.Text = "Ayırma" 'Frame21.Caption
                Check9.Text = "Kullan" 'Check9.Caption
                Check4.Text = "Kullanılsın" 'Check4.Caption
                _Label15_0.Text = "Pozisyon (mm)" 'Label15(0).Caption
                _Label15_1.Text = "Metin" 'Label15(1).Caption
                _Check5_0.Text = "Sıra No" 'Check5(0).Caption
                _Check5_1.Text = "Okundu" 'Check5(1).Caption
                ' A single ampersand in a WinForms Text marks the next letter as a keyboard
                ' mnemonic, so "&&" is needed to show a literal ampersand: this caption displays
                ' as "Tarih & Saat".
                _Check5_2.Text = "Tarih && Saat" 'Check5(2).Caption
                _Check5_3.Text = "Okunmadi" 'Check5(3).Caption
                _Check5_4.Text = "Dosya adı" 'Check5(4).Caption
                Frame12.Text = "Barkod" 'Frame12.Caption
                Check3.Text = "Var" 'Check3.Caption
                ' Captions on Sek_Oku are set through that object's members from inside this
                ' form's method, so Sek_Oku's wording depends on DilDegis being run here rather
                ' than on anything in Sek_Oku itself.
                Sek_Oku.CheckBox3.Text = "Ayrı Klasör" 'Sek_Oku.CheckBox3.Caption
                CheckBox5.Text = "Dinamik Analiz" 'CheckBox5.Caption
                CheckBox6.Text = "Çift Yüz Aynı Dos." 'CheckBox6.Caption
                Frame22.Text = "Lisan" 'Frame22.Caption
                GroupBox1.Text = "Dosya Uzantısı" 'GroupBox1.Caption
                Frame13.Text = "Yazıcı" 'Frame13.Caption

                ' The trailing comments in this block name identifiers that differ from the
                ' members actually assigned; the member on the left of each line is the one whose
                ' caption changes.
                Sek_Oku.Button2.Text = "Oku" 'Sek_Oku.Command1.Caption
                Sek_Oku.Button4.Text = "Ayarlar" 'Sek_Oku.Command2.Caption
                Sek_Oku.Button7.Text = "Çıkış" 'Sek_Oku.Command4.Caption
                Sek_Oku.Label9.Text = "Cihaz Modeli:" 'Sek_Oku.Form.Label1.Caption
                Sek_Oku.Label17.Text = "Toplam okunacak:" 'Sek_Oku.Form.Label12.Caption
                Sek_Oku.Label19.Text = "Okunan Kağıt Sayısı:" 'Sek_Oku.Form.Label14.Caption
                Sek_Oku.Label21.Text = "Hatalı Okunan:" 'Sek_Oku.Form.Label16.Caption
                Sek_Oku.Label1.Text = "Veri dosyası:" 'Sek_Oku.Form.Label2.Caption
                ' From here, lines without a Sek_Oku prefix target controls of this form even
                ' though their trailing comments mention Sek_Oku, so a search by the commented
                ' name will not find the control being changed.
                Button1.Text = "Kaydet" 'Sek_Oku.Form.Command1.Caption
                GroupBox11.Text = "Tarayıcı" 'Sek_Oku.Form.Frame1.Caption
                GroupBox2.Text = "Görüntü" 'Sek_Oku.Form.Frame10.Caption
                GroupBox3.Text = "Renk" 'Sek_Oku.Form.Frame14.Caption
                RadioButton10.Text = "Renkli" 'Sek_Oku.Form.Option12.Caption
                RadioButton8.Text = "Gri" 'Sek_Oku.Form.Option13.Caption
                ' Displays as "S & B" because of the doubled ampersand; the cropping colour option
                ' further down uses "S&&B" without spaces and shows "S&B".
                RadioButton6.Text = "S && B" 'Sek_Oku.Form.Option14.Caption
                GroupBox4.Text = "Çözünürlük" 'Sek_Oku.Form.Frame15.Caption
                GroupBox5.Text = "Döndürme" 'Sek_Oku.Form.Frame16.Caption
                GroupBox6.Text = "Tarama" 'Sek_Oku.Form.Frame17.Caption
                RadioButton22.Text = "Ön Yüz" 'Sek_Oku.Form.Option29.Caption
                RadioButton20.Text = "Arka Yüz" 'Sek_Oku.Form.Option30.Caption
                RadioButton14.Text = "Çift Yüz" 'Sek_Oku.Form.Option31.Caption
                GroupBox7.Text = "Barkod" 'Sek_Oku.Form.Frame18.Caption
                Label2.Text = "Tümü" 'Sek_Oku.Form.Label10.Caption
                RadioButton19.Text = "1D Hepsi" 'Sek_Oku.Form.Option26.Caption
                RadioButton25.Text = "Okuma" 'Sek_Oku.Form.Option32.Caption
                RadioButton31.Text = "Okuma && Tarama" 'Sek_Oku.Form.Option33.Caption
                RadioButton32.Text = "Tarama" 'Sek_Oku.Form.Option34.Caption
                RadioButton42.Text = "Okuma && Kamera" 'Sek_Oku.Form.Option35.Caption
                GroupBox9.Text = "Görüntü Boyutları" 'Sek_Oku.Form.Frame20.Caption
                Label9.Text = "Barkod" 'Sek_Oku.Form.Label22.Caption
                Label10.Text = "Tüm sayfa" 'Sek_Oku.Form.Label23.Caption
                ' These file-name options and the window-number label belong to Sek_Oku, while the
                ' surrounding group and radio captions belong to this form.
                Sek_Oku.GroupBox8.Text = "Dosya Adı" 'Sek_Oku.Form.Frame19.Caption
                Sek_Oku.RadioButton29.Text = "Sıra No" 'Sek_Oku.Form.Option27.Caption
                Sek_Oku.RadioButton28.Text = "Barkod" 'Sek_Oku.Form.Option28.Caption
                Sek_Oku.RadioButton27.Text = "Pencere" 'Sek_Oku.Form.Option41.Caption
                Sek_Oku.Label4.Text = "Pencere No" 'Sek_Oku.Form.Option41.Caption

                ' Image display, compression and the load/save buttons: the leading "<" and
                ' trailing ">" in the two button captions are part of the text in both languages.
                GroupBox10.Text = "Resim Ekranda" 'Sek_Oku.Form.Frame2.Caption
                RadioButton30.Text = "Görünsün" 'Sek_Oku.Form.Option11.Caption
                RadioButton26.Text = "Görünmesin" 'Sek_Oku.Form.Option10.Caption
                Sek_Oku.Label4.Text = "Dosya adına ilave" 'Sek_Oku.Form.Label3.Caption
                Label11.Text = "Sıkıştırma" 'Sek_Oku.Form.Label3.Caption
                Button2.Text = "< Yükle" 'Sek_Oku.Form.Command8.Caption
                Button3.Text = "Sakla >" 'Sek_Oku.Form.Command12.Caption
                CheckBox1.Text = "Kullanılsın" 'Sek_Oku.Form.Check1.Caption
                RadioButton35.Text = "Ön Yüz" 'Sek_Oku.Form.Option38.Caption
                RadioButton40.Text = "Arka Yüz" 'Sek_Oku.Form.Option39.Caption
                RadioButton41.Text = "Çift Yüz" 'Sek_Oku.Form.Option40.Caption
                GroupBox16.Text = "El yazısı" 'Sek_Oku.Form.Frame9.Caption
                GroupBox13.Text = "Dosya Yolu" 'Sek_Oku.Form.Frame8.Caption
                RadioButton34.Text = "Eklensin" 'Sek_Oku.Form.Option36.Caption
                RadioButton33.Text = "Eklenmesin" 'Sek_Oku.Form.Option37.Caption
                GroupBox21.Text = "Okuma Zamanı" 'Sek_Oku.Form.Frame11.Caption
                RadioButton44.Text = "Eklensin" 'Sek_Oku.Form.Option46.Caption
                RadioButton43.Text = "Eklenmesin" 'Sek_Oku.Form.Option47.Caption
                ' The cropping group and its colour choices; RadioButton24, 23 and 21 reuse the
                ' same colour words as the scanner colour group above, but they are separate
                ' controls and must be changed separately.
                GroupBox17.Text = "Parçalama" 'Sek_Oku.Form.Frame10.Caption
                CheckBox4.Text = "Kullanılsın" 'Sek_Oku.Form.Check1.Caption
                Label13.Text = "Template File" 'Sek_Oku.Form.Label18.Caption
                Button5.Text = "Seç" 'Sek_Oku.Form.Command6.Caption
                RadioButton24.Text = "Renkli" 'Sek_Oku.Form.Option44.Caption
                RadioButton23.Text = "Gri" 'Sek_Oku.Form.Option45.Caption
                RadioButton21.Text = "S&&B" 'Sek_Oku.Form.Option45.Caption
                RadioButton19.Text = "Kırmızı" 'Sek_Oku.Form.Option27.Caption
                GroupBox18.Text = "Parçalanacak" 'Sek_Oku.Form.Frame10.Caption
                'ayar form
                GroupBox26.Text = "Parçalanacak" 'Form4.Frame8.Caption
                ' The thirty crop slot labels are numbered with the prefix "S" in Turkish and "Q"
                ' in English; Label14 through Label28 carry slots 1 to 15 in ascending control
                ' order.
                Label14.Text = "S 1" 'Form4.Label12.Caption
                Label15.Text = "S 2" 'Form4.Label13.Caption
                Label16.Text = "S 3" 'Form4.Label14.Caption
                Label17.Text = "S 4" 'Form4.Label15.Caption
                Label18.Text = "S 5" 'Form4.Label16.Caption
                Label19.Text = "S 6" 'Form4.Label17.Caption
                Label20.Text = "S 7" 'Form4.Label18.Caption
                Label21.Text = "S 8" 'Form4.Label19.Caption
                Label22.Text = "S 9" 'Form4.Label20.Caption
                Label23.Text = "S 10" 'Form4.Label21.Caption
                Label24.Text = "S 11" 'Form4.Label22.Caption
                Label25.Text = "S 12" 'Form4.Label23.Caption
                Label26.Text = "S 13" 'Form4.Label24.Caption
                Label27.Text = "S 14" 'Form4.Label25.Caption
                Label28.Text = "S 15" 'Form4.Label26.Caption
                ' Slots 16 to 30 run against the control numbering: Label44 gets "S 16" and each
                ' following slot goes to the next lower label, so Label30 ends with "S 30".
                Label44.Text = "S 16" 'Form4.Label12.Caption
                Label43.Text = "S 17" 'Form4.Label13.Caption
                Label42.Text = "S 18" 'Form4.Label14.Caption
                Label41.Text = "S 19" 'Form4.Label15.Caption
                Label40.Text = "S 20" 'Form4.Label16.Caption
                Label39.Text = "S 21" 'Form4.Label17.Caption
                Label38.Text = "S 22" 'Form4.Label18.Caption
                Label37.Text = "S 23" 'Form4.Label19.Caption
                Label36.Text = "S 24" 'Form4.Label20.Caption
                Label35.Text = "S 25" 'Form4.Label21.Caption
                Label34.Text = "S 26" 'Form4.Label22.Caption
                Label33.Text = "S 27" 'Form4.Label23.Caption
                Label32.Text = "S 28" 'Form4.Label24.Caption
                Label31.Text = "S 29" 'Form4.Label25.Caption
                Label30.Text = "S 30" 'Form4.Label26.Caption
                ' Two sets of four margin labels share the "x10mm" unit text, one as Label5 to
                ' Label8 and the other as Label51 down to Label48, each in the order left, top,
                ' right, bottom.
                Label5.Text = "x10mm (Sol)" 'Form4.Label5.Caption
                Label6.Text = "x10mm (Üst)" 'Form4.Label6.Caption
                Label7.Text = "x10mm (Sağ)" 'Form4.Label7.Caption
                Label8.Text = "x10mm (Alt)" 'Form4.Label8.Caption
                Label51.Text = "x10mm (Sol)" 'Form4.Label45.Caption
                Label50.Text = "x10mm (Üst)" 'Form4.Label44.Caption
                Label49.Text = "x10mm (Sağ)" 'Form4.Label43.Caption
                Label48.Text = "x10mm (Alt)" 'Form4.Label42.Caption

                GroupBox22.Text = "Uzunluk" 'Form4.Frame16.Caption
                GroupBox23.Text = "Arkaplan" 'Form4.Frame17.Caption
                Label29.Text = "Dosya Adı" 'Form4.Label47.Caption
                GroupBox24.Text = "Biçim" 'Form4.Frame18.Caption
                CheckBox10.Text = "Kare Kod" 'Form4.Check6.Caption
                ' Label45, Label46 and Button6 read as one sentence, "İlk … soru no otomatik
                ' yazılsın", with a number typed between the first two; the button carries the
                ' last word, so in English the split falls differently as "First … questions will
                ' be automatic".
                Label45.Text = "İlk" 'Form4.Label46.Caption
                Label46.Text = "soru no otomatik" 'Form4.Label46.Caption
                Button6.Text = "yazılsın" 'Form4.Command2.Caption
                ' Tab captions are assigned by position, not by page name; reordering the pages in
                ' the designer changes which page gets which caption, even though no error is
                ' raised.
                TabControl1.TabPages(0).Text = "Genel"
                TabControl1.TabPages(1).Text = "Tarayıcı"
                TabControl1.TabPages(2).Text = "Diğer"
                GroupBox19.Text = "Analiz" 'gbox Analiz
                CheckBox9.Text = "Hepsi" 'chkAnziAll
                ' Multi-sheet options: the trailing comments' names do not line up with the
                ' captions (for example "Barkod / Karekod" sits on the button commented radOCR),
                ' so the caption text, not the comment, tells which choice a button shows.
                GroupBox29.Text = "Çoklu Yaprak" 'gbCokluYaprak
                RadioButton52.Text = "ID Mark" 'radIDMark
                RadioButton53.Text = "OCR + ID Mark" 'radBarkodArttir
                RadioButton54.Text = "Barkod / Karekod" 'radOCR
                RadioButton61.Text = "Sıralı" 'radSirali
                RadioButton62.Text = "Ters Sıralı" 'radTersSirali
                CheckBox11.Text = "Ayrı Kayıt" 'chkAyriKayit
                Label52.Text = "Form Rengi" 'Label52
                Label53.Text = "Bitiş" 'Label53
                Label54.Text = "Başlangıç" 'Label54
                CheckBox13.Text = "Analiz bilgileri dosyaya yazılsın" 'chkLogFile
                ' Pages 3 to 5 are also reached by index; if the TabControl has fewer pages, the
                ' out-of-range error is absorbed by On Error Resume Next and the following lines
                ' still run.
                TabControl1.TabPages(3).Text = "Veritabanı SQL"
                TabControl1.TabPages(4).Text = "Veritabanı Oracle"
                TabControl1.TabPages(5).Text = "Özelleştirme"
                Label55.Text = "Ekran Font Boyu" 'Label55
                GroupBox30.Text = "Eğiklik" 'gbDeskew
                CheckBox15.Text = "Eğiklik Düzeltme Kullanılsın" 'chkDeskew
                Sek_Oku.CheckBox19.Text = "Barkod Kontrol" 'chkBarCode
                GroupBox15.Text = "Kalite" 'grpOcrQuality
                Label71.Text = "Ortalama" 'lblOcrAverage
                Label72.Text = "Alt Değer" 'lblLowValue
                ' Only the labels and the check box caption are changed here; any password, server
                ' or table values entered in nearby fields are left untouched by this method.
                GroupBox27.Text = "Şifreler" 'gbPasswords
                CheckBox18.Text = "Şifreler saklansın" 'chkStorePasswords
                Label78.Text = "Yönetici" 'lblAdminPass
                Label77.Text = "Kullanıcı" 'lblUserPass
                ' The SQL server block labels the credentials, server, database, table and
                ' verification fields; the Oracle block below uses the same wording with "Oracle"
                ' in place of the SQL prefixes.
                Label60.Text = "SQL Kullanıcı Adı" 'lblSqlUser
                Label59.Text = "SQL Şifre" 'lblSqlPassword
                Label56.Text = "MS SQL Sunucusu" 'lblSqlServer
                Label57.Text = "Veritabanı adı" 'lblSqlDbName
                Label58.Text = "Tablo adı" 'lblSqlTableName
                Label61.Text = "Doğrulama Tablosu adı" 'lblSqlVerification
                Label62.Text = "Doğrulama Alan adı" 'lblSqlVerificationField
                ' Connection and table buttons are only relabelled here; whether they act on the
                ' server is decided elsewhere, so this method can run with no database reachable.
                CheckBox12.Text = "Program başlarken sunucuları kontrol etsin" 'chkCheckServerOnStart
                Button7.Text = "Sunucuları Kontrol Et" 'btnCheckServers
                Button12.Text = "Sunucuya Bağlan" 'btnConnect
                Button13.Text = "Bağlantıyı Kes" 'btnDisconnect
                Button10.Text = "Tablo Yarat" 'btnCreateTable
                Button11.Text = "Tablo Seç" 'btnSelectTable
                CheckBox16.Text = "SQL Kullanılsın" 'chkUseSQL
                CheckBox17.Text = "Sayfa resmi eklensin" 'chkPageImage
                ' Oracle labels mirror the SQL set but use a host label instead of a server label,
                ' and the verification labels are numbered in reverse (Label64 before Label63).
                Label65.Text = "Oracle Kullanıcı Adı" 'lblOracleUser
                Label66.Text = "Oracle Şifre" 'lblOraclePassword
                Label69.Text = "Oracle Host" 'lblOracleHost
                Label68.Text = "Veritabanı adı" 'lblOracleDbName
                Label67.Text = "Tablo adı" 'lblOracleTableName
                Label64.Text = "Doğrulama Tablosu adı" 'lblOracleVerification
                Label63.Text = "Doğrulama Alan adı" 'lblOracleVerificationField
                Button9.Text = "Sunucuya Bağlan" 'btnOracleConnect
                Button8.Text = "Bağlantıyı Kes" 'btnOracleDisconnect
                Button15.Text = "Tablo Yarat" 'btnOracleCreateTable
                Button14.Text = "Tablo Seç" 'btnOracleSelectTable
                ' Colour customisation captions; Label74 to Label76 name the red, green and blue
                ' channels in that order in both languages.
                _Label1_0.Text = "Menü Rengi" 'Label1(0).Caption
                Command2.Text = "Dış Renk Yeni Seçim" 'Command1.Caption
                Button16.Text = "Son Kayıt Rengi Yeni Seçim" 'Command1.Caption
                Button17.Text = "Tablo Rengi Yeni Seçim" 'Command2.Caption
                Label73.Text = "ÖRNEK" 'Label24.Caption
                Label74.Text = "Kırmızı" 'Label74.Caption
                Label75.Text = "Yeşil" 'Label75.Caption
                Label76.Text = "Mavi" 'Label76.Caption
                Label81.Text = "Kurum İsmi / Sloganı" 'Label21.Caption
                ' An unqualified Text refers to this form itself, so this line sets the settings
                ' window's own title bar.
                Text = "Ayarlar" 'Form4.Caption
                ' The five colour options are assigned from RadioButton60 down to RadioButton56,
                ' so white, black, yellow, dark blue and red land on descending control numbers.
                RadioButton60.Text = "Beyaz" 'Option3(4).Caption
                RadioButton59.Text = "Siyah" 'Option3(3).Caption
                RadioButton58.Text = "Sarı" 'Option3(2).Caption
                RadioButton57.Text = "Lacivert" 'Option3(1).Caption
                RadioButton56.Text = "Kırmızı" 'Option3(0).Caption
                ' Sek_Oku.Label5 is set near the end in Turkish but early, next to the data-file
                ' label, in English; the position differs per branch, yet each branch still gives
                ' it one value.
                Sek_Oku.Label23.Text = "Kullanıcı"
                Sek_Oku.Label5.Text = "Pencere No"
                Sek_Oku.Button13.Text = "Değiştir" 'Command1.Caption

                ' The faulty-barcode group offers two behaviours, stopping to ask at once or
                ' asking after the sheets run out, and its captions are set together with the
                ' frmArizali window that handles such barcodes.
                GroupBox32.Text = "Hatalı Barkod" 'ayarlar.frameHataliBarkod.Caption
                RadioButton63.Text = "Dur ve Sor" 'ayarlar.optHBDurSor.Caption
                RadioButton64.Text = "Kağıtlar Bitince Sor" 'ayarlar.optHBSayfaBitinceSor.Caption
                ' frmArizali's own title, label and two buttons are relabelled from here, so that
                ' window follows the selected language without running any language code of its
                ' own.
                frmArizali.Label1.Text = "Barkod" 'frmArizali.Label1.Caption
                frmArizali.Text = "Arızalı Barkod İşlemleri" 'frmArizali.Caption
                frmArizali.Button3.Text = "Sonraki" 'frmArizali.Command2.Caption
                frmArizali.Button5.Text = "Kapat" 'frmArizali.Command4.Caption
                ' Label79, CheckBox21 and CheckBox20 close the Turkish branch; the English branch
                ' ends with the same three controls.
                Label79.Text = "Pencere No"
                CheckBox21.Text = "Çözünürlük kontrolü yapılsın"
                CheckBox20.Text = "Sonuna Hatalı yaz"

            ' The English branch sets largely the same controls with matching meanings, though a
            ' few lines sit in a different order; a new control needs a line in both branches or
            ' it will keep the other language's text.
            Case 1 'Ingilizce
                If Demomu = 1 Then
                    ' Same rule as the Turkish title: the DEMO suffix only for Demomu equal to 1.
                    Sek_Oku.Text = "Reading Software Version 3.06 - DEMO"
                Else
                    Sek_Oku.Text = "Reading Software Version 3.06"
                End If
                Frame4.Text = "Settings" 'Frame4.Caption
                Frame3.Text = "Select Stacker" 'Frame3.Caption
                Frame5.Text = "Back Reading" 'Frame5.Caption
                Frame6.Text = "Double sided form" 'Frame6.Caption
                ' The six yes/no options take the same index pairing as in Turkish, so _Option2_2,
                ' _4 and _6 always read "Yes" and the odd indices "No".
                _Option2_2.Text = "Yes" 'Option2(2).Caption
                _Option2_3.Text = "No" 'Option2(3).Caption
                _Option2_4.Text = "Yes" 'Option2(4).Caption
                _Option2_5.Text = "No" 'Option2(5).Caption
                _Option2_6.Text = "Yes" 'Option2(6).Caption
                _Option2_7.Text = "No" 'Option2(7).Caption
                Command4.Text = "Exit" 'Command4.Caption
                Label3.Text = "File Extension" 'Label3.Caption
                Frame10.Text = "Case Error" 'Frame10.Caption
                Check2.Text = "Stop" 'Check2.Caption
                Frame21.Text = "Seperation" 'Frame21.Caption
                Check9.Text = "Use" 'Check9.Caption
                Check4.Text = "Use" 'Check4.Caption
                _Label15_0.Text = "Position (mm)" 'Label15(0).Caption
                _Label15_1.Text = "String" 'Label15(1).Caption
                _Check5_0.Text = "Serial" 'Check5(0).Caption
                _Check5_1.Text = "Read" 'Check5(1).Caption
                ' Shown as "Date & Time"; a single ampersand here would underline the space and
                ' hide the symbol.
                _Check5_2.Text = "Date && Time" 'Check5(2).Caption
                _Check5_3.Text = "Not Read" 'Check5(3).Caption
                _Check5_4.Text = "File Name" 'Check5(4).Caption
                Frame12.Text = "Bar Code" 'Frame12.Caption
                Check3.Text = "Exists" 'Check3.Caption
                Sek_Oku.CheckBox3.Text = "Seperate Folder" 'Sek_Oku.CheckBox3.Caption
                CheckBox5.Text = "Dynamic Analyze" 'CheckBox5.Caption
                CheckBox6.Text = "Double Side in the same file" 'CheckBox6.Caption
                Frame22.Text = "Language" 'Frame22.Caption
                GroupBox1.Text = "File Extension" 'GroupBox1.Caption
                Frame13.Text = "Printer" 'Frame13.Caption

                ' The main Sek_Oku buttons and counters are relabelled first; their trailing
                ' comments again differ from the members that change.
                Sek_Oku.Button2.Text = "Read" 'Sek_Oku.Command1.Caption
                Sek_Oku.Button4.Text = "Settings" 'Sek_Oku.Command2.Caption
                Sek_Oku.Button7.Text = "Exit" 'Sek_Oku.Command4.Caption
                Sek_Oku.Label9.Text = "Device Model:" 'Sek_Oku.Form.Label1.Caption
                Sek_Oku.Label17.Text = "To be read totally:" 'Sek_Oku.Form.Label12.Caption
                Sek_Oku.Label19.Text = "Number of read sheet:" 'Sek_Oku.Form.Label14.Caption
                Sek_Oku.Label21.Text = "Number of error sheet:" 'Sek_Oku.Form.Label16.Caption
                Sek_Oku.Label1.Text = "Data file:" 'Sek_Oku.Form.Label2.Caption
                ' In this branch Sek_Oku.Label5 reads "Window Nr.", while Label79 at the end reads
                ' "Window Number"; the two labels are separate controls and are worded
                ' independently.
                Sek_Oku.Label5.Text = "Window Nr."
                Button1.Text = "Save" 'Sek_Oku.Form.Command1.Caption
                GroupBox11.Text = "Scanner" 'Sek_Oku.Form.Frame1.Caption
                GroupBox2.Text = "Image" 'Sek_Oku.Form.Frame10.Caption
                GroupBox3.Text = "Color" 'Sek_Oku.Form.Frame14.Caption
                RadioButton10.Text = "Colored" 'Sek_Oku.Form.Option12.Caption
                RadioButton8.Text = "Gray" 'Sek_Oku.Form.Option13.Caption
                ' Displays "B & W"; the cropping colour option below displays "B&W".
                RadioButton6.Text = "B && W" 'Sek_Oku.Form.Option14.Caption
                GroupBox4.Text = "Resolution" 'Sek_Oku.Form.Frame15.Caption
                GroupBox5.Text = "Rotation" 'Sek_Oku.Form.Frame16.Caption
                GroupBox6.Text = "Scanning" 'Sek_Oku.Form.Frame17.Caption
                RadioButton22.Text = "Front page" 'Sek_Oku.Form.Option29.Caption
                RadioButton20.Text = "Back Page" 'Sek_Oku.Form.Option30.Caption
                RadioButton14.Text = "Both pages" 'Sek_Oku.Form.Option31.Caption
                GroupBox7.Text = "Bar code" 'Sek_Oku.Form.Frame18.Caption
                Label2.Text = "All" 'Sek_Oku.Form.Label10.Caption
                RadioButton19.Text = "1D All" 'Sek_Oku.Form.Option26.Caption
                RadioButton25.Text = "Read" 'Sek_Oku.Form.Option32.Caption
                RadioButton31.Text = "Read && Scan" 'Sek_Oku.Form.Option33.Caption
                RadioButton32.Text = "Scan" 'Sek_Oku.Form.Option34.Caption
                RadioButton42.Text = "Read && Cam" 'Sek_Oku.Form.Option35.Caption
                GroupBox9.Text = "Image Sizes" 'Sek_Oku.Form.Frame20.Caption
                Label9.Text = "Bar code" 'Sek_Oku.Form.Label22.Caption
                Label10.Text = "Whole page" 'Sek_Oku.Form.Label23.Caption
                ' File-name options on Sek_Oku; these three radio buttons and the window label are
                ' the only Sek_Oku controls in this stretch.
                Sek_Oku.GroupBox8.Text = "File Name" 'Sek_Oku.Form.Frame19.Caption
                Sek_Oku.RadioButton29.Text = "Record Number" 'Sek_Oku.Form.Option27.Caption
                Sek_Oku.RadioButton28.Text = "Bar code" 'Sek_Oku.Form.Option28.Caption
                Sek_Oku.RadioButton27.Text = "Window" 'Sek_Oku.Form.Option41.Caption
                Sek_Oku.Label4.Text = "Window Number" 'Sek_Oku.Form.Option41.Caption

                GroupBox10.Text = "Image" 'Sek_Oku.Form.Frame2.Caption
                RadioButton30.Text = "shown" 'Sek_Oku.Form.Option11.Caption
                RadioButton26.Text = "not shown" 'Sek_Oku.Form.Option10.Caption
                Sek_Oku.Label4.Text = "Add to file name" 'Sek_Oku.Form.Label3.Caption
                Label11.Text = "Compression" 'Sek_Oku.Form.Label3.Caption
                Button2.Text = "< Load" 'Sek_Oku.Form.Command8.Caption
                Button3.Text = "Save >" 'Sek_Oku.Form.Command12.Caption
                CheckBox1.Text = "Use" 'Sek_Oku.Form.Check1.Caption
                RadioButton35.Text = "Front page" 'Sek_Oku.Form.Option38.Caption
                RadioButton40.Text = "Back Page" 'Sek_Oku.Form.Option39.Caption
                RadioButton41.Text = "Both pages" 'Sek_Oku.Form.Option40.Caption
                ' Handwriting, file path and reading time groups pair "Add" with "No-Add" in the
                ' same order as the Turkish "Eklensin"/"Eklenmesin".
                GroupBox16.Text = "Hand-writing" 'Sek_Oku.Form.Frame9.Caption
                GroupBox13.Text = "File Path" 'Sek_Oku.Form.Frame8.Caption
                RadioButton34.Text = "Add" 'Sek_Oku.Form.Option36.Caption
                RadioButton33.Text = "No-Add" 'Sek_Oku.Form.Option37.Caption
                GroupBox21.Text = "Reading Time" 'Sek_Oku.Form.Frame11.Caption
                RadioButton44.Text = "Add" 'Sek_Oku.Form.Option46.Caption
                RadioButton43.Text = "No-Add" 'Sek_Oku.Form.Option47.Caption
                GroupBox17.Text = "Cropping" 'Sek_Oku.Form.Frame10.Caption
                CheckBox4.Text = "Use" 'Sek_Oku.Form.Check1.Caption
                Label13.Text = "Template File" 'Sek_Oku.Form.Label18.Caption
                Button5.Text = "Pick" 'Sek_Oku.Form.Command6.Caption
                RadioButton24.Text = "Color" 'Sek_Oku.Form.Option44.Caption
                RadioButton23.Text = "Gray" 'Sek_Oku.Form.Option45.Caption
                RadioButton21.Text = "B&&W" 'Sek_Oku.Form.Option45.Caption
                RadioButton19.Text = "Red" 'Sek_Oku.Form.Option27.Caption
                GroupBox18.Text = "Cropped Questions" 'Sek_Oku.Form.Frame10.Caption
                'ayar form
                GroupBox26.Text = "Cropped Questions" 'Form4.Frame8.Caption
                ' Crop slot labels switch to the "Q" prefix; Label14 to Label28 again carry 1 to
                ' 15 in ascending order.
                Label14.Text = "Q 1" 'Form4.Label12.Caption
                Label15.Text = "Q 2" 'Form4.Label13.Caption
                Label16.Text = "Q 3" 'Form4.Label14.Caption
                Label17.Text = "Q 4" 'Form4.Label15.Caption
                Label18.Text = "Q 5" 'Form4.Label16.Caption
                Label19.Text = "Q 6" 'Form4.Label17.Caption
                Label20.Text = "Q 7" 'Form4.Label18.Caption
                Label21.Text = "Q 8" 'Form4.Label19.Caption
                Label22.Text = "Q 9" 'Form4.Label20.Caption
                Label23.Text = "Q 10" 'Form4.Label21.Caption
                Label24.Text = "Q 11" 'Form4.Label22.Caption
                Label25.Text = "Q 12" 'Form4.Label23.Caption
                Label26.Text = "Q 13" 'Form4.Label24.Caption
                Label27.Text = "Q 14" 'Form4.Label25.Caption
                Label28.Text = "Q 15" 'Form4.Label26.Caption
                ' As in Turkish, Label44 takes slot 16 and Label30 takes slot 30.
                Label44.Text = "Q 16" 'Form4.Label12.Caption
                Label43.Text = "Q 17" 'Form4.Label13.Caption
                Label42.Text = "Q 18" 'Form4.Label14.Caption
                Label41.Text = "Q 19" 'Form4.Label15.Caption
                Label40.Text = "Q 20" 'Form4.Label16.Caption
                Label39.Text = "Q 21" 'Form4.Label17.Caption
                Label38.Text = "Q 22" 'Form4.Label18.Caption
                Label37.Text = "Q 23" 'Form4.Label19.Caption
                Label36.Text = "Q 24" 'Form4.Label20.Caption
                Label35.Text = "Q 25" 'Form4.Label21.Caption
                Label34.Text = "Q 26" 'Form4.Label22.Caption
                Label33.Text = "Q 27" 'Form4.Label23.Caption
                Label32.Text = "Q 28" 'Form4.Label24.Caption
                Label31.Text = "Q 29" 'Form4.Label25.Caption
                Label30.Text = "Q 30" 'Form4.Label26.Caption
                ' The same two sets of margin labels, with English directions in the order left,
                ' top, right, bottom.
                Label5.Text = "x10mm (Left)" 'Form4.Label5.Caption
                Label6.Text = "x10mm (Top)" 'Form4.Label6.Caption
                Label7.Text = "x10mm (Right)" 'Form4.Label7.Caption
                Label8.Text = "x10mm (Bottom)" 'Form4.Label8.Caption
                Label51.Text = "x10mm (Left)" 'Form4.Label45.Caption
                Label50.Text = "x10mm (Top)" 'Form4.Label44.Caption
                Label49.Text = "x10mm (Right)" 'Form4.Label43.Caption
                Label48.Text = "x10mm (Bottom)" 'Form4.Label42.Caption
                GroupBox22.Text = "Length" 'Form4.Frame16.Caption
                GroupBox23.Text = "Background" 'Form4.Frame17.Caption
                Label29.Text = "File Name" 'Form4.Label47.Caption
                GroupBox24.Text = "Format" 'Form4.Frame18.Caption
                CheckBox10.Text = "QR Code" 'Form4.Check6.Caption
                ' English splits the sentence as "First", then the number, then "questions will
                ' be", with "automatic" on Button6, so the button text alone is not a complete
                ' instruction.
                Label45.Text = "First" 'Form4.Label46.Caption
                Label46.Text = "questions will be" 'Form4.Label46.Caption
                Button6.Text = "automatic" 'Form4.Command2.Caption
                ' Same positional tab mapping as the Turkish branch; both must list the pages in
                ' the same index order to keep captions on the right pages.
                TabControl1.TabPages(0).Text = "General"
                TabControl1.TabPages(1).Text = "Scanner"
                TabControl1.TabPages(2).Text = "Other"
                GroupBox19.Text = "Analyze" 'gbox Analiz
                CheckBox9.Text = "All" 'chkAnziAll
                GroupBox29.Text = "Multiple Sheets" 'gbCokluYaprak
                RadioButton52.Text = "ID Mark" 'radIDMark
                RadioButton53.Text = "OCR + ID Mark" 'radBarkodArttir
                RadioButton54.Text = "Barcode / QR Code" 'radOCR
                RadioButton61.Text = "Ordered" 'radSirali
                RadioButton62.Text = "Reverse Order" 'radTersSirali
                CheckBox11.Text = "Separate Record" 'chkAyriKayit
                Label52.Text = "Form Color" 'Label52
                Label53.Text = "End" 'Label53
                Label54.Text = "Start" 'Label54
                CheckBox13.Text = "Write the analyze info to the file" 'chkLogFile
                ' Indices 3 to 5 again, with the same silent skip if a page is missing.
                TabControl1.TabPages(3).Text = "Database SQL"
                TabControl1.TabPages(4).Text = "Database Oracle"
                TabControl1.TabPages(5).Text = "Customize"
                Label55.Text = "Screen Font Size" 'Label55
                GroupBox30.Text = "Skew" 'gbDeskew
                CheckBox15.Text = "Use Deskew" 'chkDeskew
                Sek_Oku.CheckBox19.Text = "Barcode Control" 'chkBarCode
                GroupBox15.Text = "Quality" 'grpOcrQuality
                Label71.Text = "Average" 'lblOcrAverage
                Label72.Text = "Low Value" 'lblLowValue
                ' Password and database captions only; stored credentials and connection state are
                ' not affected by switching language.
                GroupBox27.Text = "Passwords" 'gbPasswords
                CheckBox18.Text = "Save passwords" 'chkStorePasswords
                Label78.Text = "Admin" 'lblAdminPass
                Label77.Text = "User" 'lblUserPass
                Label60.Text = "SQL User Name" 'lblSqlUser
                Label59.Text = "SQL Password" 'lblSqlPassword
                Label56.Text = "MS SQL Server" 'lblSqlServer
                Label57.Text = "Database Name" 'lblSqlDbName
                Label58.Text = "Table Name" 'lblSqlTableName
                Label61.Text = "Verification Table Name" 'lblSqlVerification
                Label62.Text = "Verification Field Name" 'lblSqlVerificationField
                CheckBox12.Text = "Check servers at start" 'chkCheckServerOnStart
                Button7.Text = "Check Servers" 'btnCheckServers
                Button12.Text = "Connect Server" 'btnConnect
                Button13.Text = "Disconnect" 'btnDisconnect
                Button10.Text = "Create Table" 'btnCreateTable
                Button11.Text = "Select Table" 'btnSelectTable
                CheckBox16.Text = "Use SQL" 'chkUseSQL
                CheckBox17.Text = "Add page image" 'chkPageImage
                Label65.Text = "Oracle User Name" 'lblOracleUser
                Label66.Text = "Oracle Password" 'lblOraclePassword
                Label69.Text = "Oracle Host" 'lblOracleHost
                Label68.Text = "Database Name" 'lblOracleDbName
                Label67.Text = "Table Name" 'lblOracleTableName
                Label64.Text = "Verification Table Name" 'lblOracleVerification
                Label63.Text = "Verification Field Name" 'lblOracleVerificationField
                Button9.Text = "Connect Server" 'btnOracleConnect
                Button8.Text = "Disconnect" 'btnOracleDisconnect
                Button15.Text = "Create Table" 'btnOracleCreateTable
                Button14.Text = "Select Table" 'btnOracleSelectTable
                ' Colour customisation captions, matched one to one with the Turkish block above.
                _Label1_0.Text = "Menu Color" 'Label1(0).Caption
                Command2.Text = "Outer Color New Choice" 'Command1.Caption
                Button16.Text = "Last Record Color New Choice" 'Command1.Caption
                Button17.Text = "Table Color New Choice" 'Command2.Caption
                Label73.Text = "SAMPLE" 'Label24.Caption
                Label74.Text = "Red" 'Label74.Caption
                Label75.Text = "Green" 'Label75.Caption
                Label76.Text = "Blue" 'Label76.Caption
                Label81.Text = "Company Name / Slogan" 'Label21.Caption
                ' Sets this form's own title, as the unqualified Text does in the Turkish branch.
                Text = "Settings" 'Form4.Caption
                ' Same descending control order for the five colour names as in Turkish.
                RadioButton60.Text = "White" 'Option3(4).Caption
                RadioButton59.Text = "Black" 'Option3(3).Caption
                RadioButton58.Text = "Yellow" 'Option3(2).Caption
                RadioButton57.Text = "Dark Blue" 'Option3(1).Caption
                RadioButton56.Text = "Red" 'Option3(0).Caption
                Sek_Oku.Label23.Text = "User"
                Sek_Oku.Button13.Text = "Change" 'Command1.Caption

                ' The faulty-barcode group and its two behaviours, with the frmArizali captions
                ' updated next so both windows switch together.
                GroupBox32.Text = "Unrecognized Barcode" 'ayarlar.frameHataliBarkod.Caption
                RadioButton63.Text = "Stop and Ask" 'ayarlar.optHBDurSor.Caption
                RadioButton64.Text = "Ask when sheet empty" 'ayarlar.optHBSayfaBitinceSor.Caption
                frmArizali.Label1.Text = "Barcode" 'frmArizali.Label1.Caption
                frmArizali.Text = "Unrecognized Barcode(s)" 'frmArizali.Caption
                frmArizali.Button3.Text = "Next" 'frmArizali.Command2.Caption
                frmArizali.Button5.Text = "Close" 'frmArizali.Command4.Caption
                Label79.Text = "Window Number"
                CheckBox21.Text = "Resolution control"
                ' Last assignment of the English branch; after End Select the method ends, and an
                ' unmatched Lisan value has by then changed nothing.
                CheckBox20.Text = "Write Error at the end"
        End Select

    End Sub
End Class
