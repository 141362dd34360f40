Imports System.Globalization
Imports System.Resources

''' <summary>
''' Module members are implicitly Shared, so each array below exists once per process, and any code
''' in the project reads it by its bare name once f_language has filled it.
''' </summary>
Module m_language
    ''' <summary>
    ''' Each bound is the highest index, so (12) holds indices 0 to 12 and (25) holds 0 to 25. A
    ''' write past the bound inside f_language is swallowed by On Error Resume Next instead of
    ''' raising an error.
    ''' </summary>
    Public str_test(12) As String
    ''' <summary>
    ''' f_language fills slots 0 to 9 in every language branch. Slots 10 to 12 are never written
    ''' there and stay Nothing.
    ''' </summary>
    Public str_state(12) As String
    ''' <summary>
    ''' Each branch writes only slots 0 to 3, four short captions that have the same meaning in
    ''' every language.
    ''' </summary>
    Public str_main(12) As String
    Public str_info(12) As String
    ''' <summary>
    ''' Only slot 0 is ever written, with the same meaning in every branch.
    ''' </summary>
    Public str_fo_sensor(12) As String
    ''' <summary>
    ''' The number of filled slots depends on the language. German writes 0 to 6, while Russian,
    ''' French and English write 0 to 7.
    ''' </summary>
    Public str_sensor(25) As String
    ''' <summary>
    ''' f_language never writes slots 0 and 1. Slots 3 to 10 are written before the culture test,
    ''' and slots 2 and 11 to 15 are written inside each language branch.
    ''' </summary>
    Public str_text(25) As String
    ''' <summary>
    ''' Slots 10 to 25 are never written. Which of slots 0 to 9 get filled depends on the branch
    ''' taken.
    ''' </summary>
    Public str_tooltip(25) As String

    ''' <summary>
    ''' Fills the shared string arrays with texts for the current UI language. It can be called
    ''' again, but it never clears the arrays. Any slot a branch does not assign keeps what an
    ''' earlier call put there, or Nothing on the first call.
    ''' </summary>
    Public Function f_language(ByVal index As Integer) As Integer
        ' Any run-time error, such as an index past an array bound, is ignored and execution goes
        ' on with the next assignment. A failing entry leaves only that slot unchanged and does
        ' not stop the remaining texts.
        On Error Resume Next

        'Language change
        str_text(3) = "AO1"
        ' Together with slot 3 above, slots 3 to 10 hold four AO and four DO labels that are the
        ' same in every language. That is why they are set once, before the culture test, instead
        ' of in each branch.
        str_text(4) = "AO2"
        str_text(5) = "AO3"
        str_text(6) = "AO4"
        str_text(7) = "DO1"
        str_text(8) = "DO2"
        str_text(9) = "DO3"
        str_text(10) = "DO4"

        ' Only the first two letters of the culture name are compared, so de-DE, de-AT and de-CH
        ' all select German. The invariant culture has an empty name and falls through to English.
        If "de" = Left(System.Globalization.CultureInfo.CurrentUICulture.ToString, 2) Then

            ' Slot 2 holds the connection error, 11 and 12 the two output kinds, 13 and 14 the
            ' cooling texts, and 15 the version message. The other branches fill the same slots
            ' with the same meanings.
            str_text(2) = "Keine Verbindung zwischen TELBELOR-ADO und PC hergestellt!"
            str_text(11) = "Analoger Ausgang"
            str_text(12) = "Digitaler Ausgang"
            str_text(13) = "Kühlung aus"
            str_text(14) = "Frostbetrieb / Kühlung aus"
            str_text(15) = "Falsche Version."


            str_main(0) = "Übernehmen"
            str_main(1) = "Auslesen"
            str_main(2) = "Monitor"
            str_main(3) = "Ende"

            str_fo_sensor(0) = "Unverändert"

            ' Indices 0 to 9 carry the same message in all four branches, so callers can pick a
            ' message by number without knowing the active language.
            str_state(0) = "Bitte warten - Daten werden ausgelesen!"
            str_state(1) = "Bitte warten - Daten werden übertragen!"
            str_state(2) = "Ausgang belegt!"
            str_state(3) = "Falsche Software Version! Bitte benutzen Sie Version 2"
            str_state(4) = "Keine Kommunikation! Bitte TELBELOR-ADO anschließen!"
            str_state(5) = "Wollen Sie das Gerät in den Auslieferungszustand setzen und alle Ausgänge und Sensoren löschen?"
            str_state(6) = "Kein Gerätetyp ausgewählt!"
            str_state(7) = "Bitte Lerntaste am Sensor drücken!"
            str_state(8) = "Messbereichsüberschreitung, bitte wählen Sie einen kleineren Offset!"
            str_state(9) = "Sensor ist anderen Ausgängen zugeordnet!"

            ' In this branch slot 2 is a short label and the four data bytes sit in slots 3 to 6,
            ' one index earlier than in the other branches. Slot 7 is not written, so after an
            ' earlier call in another language it keeps that language's text.
            str_sensor(0) = "Kanal"
            str_sensor(1) = "Sensor-ID"
            str_sensor(2) = "Org"
            str_sensor(3) = "Data Byte 0"
            str_sensor(4) = "Data Byte 1"
            str_sensor(5) = "Data Byte 2"
            str_sensor(6) = "Data Byte 3"

            ' German fills tooltips 0 to 9.
            str_tooltip(0) = "Ausgang konfigurieren"
            str_tooltip(1) = "Sensor einlernen"
            str_tooltip(2) = "Ausgangsfunktion wählen"
            str_tooltip(3) = "Ausgangswert"
            str_tooltip(4) = "Gerätetyp auswählen"
            str_tooltip(5) = "Sensor den Ausgang zurordnen"
            str_tooltip(6) = "Sensor löschen"
            str_tooltip(7) = "Sensor Informationen"
            str_tooltip(8) = "Zum Auslesen des Sensors Haken aktivieren!"
            str_tooltip(9) = "Anzeige des zuletzt empfangenen Wertes"

            ' Returns as soon as the German texts are in place, skipping the other branches.
            Exit Function
        ElseIf "ru" = Left(System.Globalization.CultureInfo.CurrentUICulture.ToString, 2) Then
            'Langue Руский

            str_text(2) = "Отсутствует каммуникация между PC и TELBELOR-ADO!"
            ' Unlike the German, French and English branches, slots 13 and 14 get identical text
            ' here.
            str_text(11) = "Аналоговый выход"
            str_text(12) = "Цифровой выход"
            str_text(13) = "Охлаждение выкл."
            str_text(14) = "Охлаждение выкл."
            str_text(15) = "Не правильная версия."


            str_main(0) = "Применить"
            str_main(1) = "Считать"
            str_main(2) = "Монитор"
            str_main(3) = "Закрыть"


            str_fo_sensor(0) = "без изменения"


            str_state(0) = "Пожалуйста подождите – Данные будут считаны! "
            str_state(1) = "Пожалуйста подождите – Данные будут сохранены!"
            str_state(2) = "Выход уже занят!"
            str_state(3) = "Не правельная Версия программы! Используйте Версию 2"
            str_state(4) = "         TELBELOR-ADO не подключитен !"
            str_state(5) = "Вы действительно хотите вернуться к настройкам производителя и удалить все датчики и конфигурации выходов?"
            str_state(6) = "Выберети тип устройства!"
            str_state(7) = "Нажмите на датчике  кнопку регистраци!"
            str_state(8) = "Большое значение! Пожалуйста, выберете меньшее значение для корректировки датчика температуры (Offset)!"
            str_state(9) = "Датчик ещё привязан к другому выходу!"

            ' Eight slots, 0 to 7, in the same order as the French and English branches. Index 1
            ' is an extra column before the ID, which the German branch does not have.
            str_sensor(0) = "Канал"
            str_sensor(1) = "Выбор"
            str_sensor(2) = "Тип датчика"
            str_sensor(3) = "ID-Датчика"
            str_sensor(4) = "Байт данных 0"
            str_sensor(5) = "Байт данных 1"
            str_sensor(6) = "Байт данных 2"
            str_sensor(7) = "Байт данных 3"

            ' Like German, Russian fills tooltips 0 to 9.
            str_tooltip(0) = "Конфигурировать выход"
            str_tooltip(1) = "Регистрация датчика"
            str_tooltip(2) = "Выбрать функцию выхода"
            str_tooltip(3) = "Значение на выходе"
            str_tooltip(4) = "Выбрать тип датчика"
            str_tooltip(5) = "Привязать датчик к выходу"
            str_tooltip(6) = "Удалить датчик"
            str_tooltip(7) = "Информация о датчике"
            str_tooltip(8) = "Для считывания данных с датчика поставте галочку!"
            str_tooltip(9) = "Индикация последнего принятого значения"


            ' Ends the call after the Russian texts.
            Exit Function

        ElseIf "fr" = Left(System.Globalization.CultureInfo.CurrentUICulture.ToString, 2) Then
            'Langue Francais


            str_text(2) = "Ne peut établir la connexion entre  le TELBELOR-ADO et le PC!"
            ' Every French culture name passes the two-letter test. For example, Left("fr-CA", 2)
            ' gives "fr", and Left("fr-BE", 2) gives "fr" too.
            str_text(11) = "Sortie analogique"
            str_text(12) = "Sortie numérique"
            str_text(13) = "Arrêt Mode froid"
            str_text(14) = "Arrêt Modes antigel / froid"
            str_text(15) = "Mauvaise version."


            str_main(0) = "Appliquer"
            str_main(1) = "Lire"
            str_main(2) = "Liste sondes"
            str_main(3) = "Fermer"


            str_fo_sensor(0) = "inchangé"


            str_state(0) = "Patientez – Données en lecture!"
            str_state(1) = "Patientez – Données en cours de transfert!"
            str_state(2) = "Sortie utilisée!"
            str_state(3) = "Mauvaise version du logiciel! Utilisez la version 2"
            str_state(4) = "Pas de communication! Connectez le TELBELOR-ADO!"
            str_state(5) = "Voulez-vous effacer toutes les sorties et capteurs de l’équipement?"
            str_state(6) = "Aucun type d’équipement sélectionné!"
            str_state(7) = "Appuyez sur le bouton d’apprentissage sur le capteur!"
            str_state(8) = "Plage de mesure dépassée, choisissez un offset plus petit"
            str_state(9) = "Le capteur est dédié à une autre sortie!"

            str_sensor(0) = "Cannal"
            str_sensor(1) = "Sélection"
            str_sensor(2) = "Type d’équipement"
            str_sensor(3) = "ID capteur"
            str_sensor(4) = "Octet 0"
            str_sensor(5) = "Octet 1"
            str_sensor(6) = "Octet 2"
            str_sensor(7) = "Octet 3"

            ' French fills tooltips 0 to 8 only. Slot 9 keeps whatever an earlier German or
            ' Russian call left there, or Nothing on the first call.
            str_tooltip(0) = "Configuration de la sortie"
            str_tooltip(1) = "Apprentissage du capteur"
            str_tooltip(2) = "Choisissez la fonction de la sortie"
            str_tooltip(3) = "Valeur de la sortie"
            str_tooltip(4) = "Choisissez le type d’équipement"
            str_tooltip(5) = "Attribue un capteur à une sortie"
            str_tooltip(6) = "Efface le capteur"
            str_tooltip(7) = "Information du capteur"
            str_tooltip(8) = "Cocher la case pour la lecture du capteur!"


            ' Ends the call after the French texts.
            Exit Function
        Else

            ' English is the fallback for every culture not matched above.
            str_text(2) = "No connection established between the device and the PC!"
            ' For example, it-IT gives "it", which fails all three tests and lands here.
            str_text(11) = "Analog output"
            str_text(12) = "Digital output"
            str_text(13) = "Cooling off"
            str_text(14) = "Frost protection / Cooling off"
            str_text(15) = "Wrong version."


            str_main(0) = "Apply"
            str_main(1) = "Read out"
            str_main(2) = "Monitor"
            str_main(3) = "End"


            str_fo_sensor(0) = "unchanged"


            str_state(0) = "Please wait - Data are read out!"
            str_state(1) = "Please wait - Data are transfered!"
            str_state(2) = "Output used!"
            str_state(3) = "Wrong Software Version! Please use Version 2"
            str_state(4) = "No communication! Please connect TELBELOR-ADO!"
            str_state(5) = "Do you want to clear all outputs and all sensors in the device?"
            str_state(6) = "No device type selected!"
            str_state(7) = "Please press learn button on the sensor!"
            str_state(8) = "Measuring range exceeded, please select a smaller offset"
            str_state(9) = "Sensor is allocated to an other output!"

            ' These are the same eight slots in the same order as Russian and French, so code that
            ' reads indices 0 to 7 gets matching columns in all three of those languages.
            str_sensor(0) = "Channel"
            str_sensor(1) = "Selection"
            str_sensor(2) = "Device type"
            str_sensor(3) = "Sensor-ID"
            str_sensor(4) = "Data Byte 0"
            str_sensor(5) = "Data Byte 1"
            str_sensor(6) = "Data Byte 2"
            str_sensor(7) = "Data Byte 3"

            ' English, like French, writes tooltips 0 to 8 and leaves slot 9 untouched.
            str_tooltip(0) = "Output configured"
            str_tooltip(1) = "Teach-in of sensor"
            str_tooltip(2) = "Select output function"
            str_tooltip(3) = "Output value"
            str_tooltip(4) = "Select device type"
            str_tooltip(5) = "Allocate sensor to output"
            str_tooltip(6) = "Clear sensor"
            str_tooltip(7) = "Sensor information"
            str_tooltip(8) = "Activate tick for readout of the sensor!"

        End If
        ' Only the English branch reaches this point. No path assigns the function result, so
        ' every call returns the Integer default of 0.
        Exit Function

    End Function
End Module
