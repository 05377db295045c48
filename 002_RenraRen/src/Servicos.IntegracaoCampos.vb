' Turns one row of the first table in a data set into a list of tab-separated field-name/value
' strings, renaming each source column to a fixed field name. Only the "atletas" table name fills
' the list; any other name returns an empty list. Date and text columns go through
' Main.TratarCampo with a "D" or "C" code before being joined. Identifier, number and flag columns
' are joined as they come from the row.
Partial Module Servicos
    Partial Class Service34

        ''' <summary>
        ''' ds is late-bound, so it only needs a Tables(0).Rows(index).Item(column) chain at run
        ''' time, and vRegisto is the row index. Each entry has the form name, tab, value: a row
        ''' whose codigo is 17 gives "IDcliente" followed by a tab and "17".
        ''' </summary>
        Private Shared Function GetArrayCampo(ds As Object, vRegisto As Object, vTabela As Object) As ArrayList
            ' This reads the row before the list is built, so a row index out of range or a
            ' missing "nome" column throws here and no list is returned.
            Console.WriteLine(ds.Tables(0).Rows(vRegisto).Item("nome"))

            ' A new list is created on every call, so the caller always gets a list, never
            ' Nothing.
            Dim vArray As New ArrayList

            ' vTabela is matched as a string against each case, and only an exact "atletas" match
            ' adds entries.
            Select Case vTabela
                Case "atletas"
                    'GRAVAR ARRAY DE CAMPOS
                    vArray.Add("IDcliente" & vbTab & ds.Tables(0).Rows(vRegisto).Item("codigo"))
                    ' The ID fields take raw column values, and several come from columns whose
                    ' names differ from the field name, such as IDgestor from id_user.
                    vArray.Add("IDstatus" & vbTab & ds.Tables(0).Rows(vRegisto).Item("ID_Status"))
                    vArray.Add("IDperfil" & vbTab & ds.Tables(0).Rows(vRegisto).Item("CodPerfil"))
                    vArray.Add("IDprofissao" & vbTab & ds.Tables(0).Rows(vRegisto).Item("CodProfissao"))
                    vArray.Add("IDgestor" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_user"))
                    vArray.Add("IDcomercial" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userComercial"))
                    vArray.Add("IDprofessor" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userProf"))
                    vArray.Add("IDtecnico" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userTecnico"))
                    vArray.Add("IDnif" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_atletas_nif"))
                    vArray.Add("IDnacionalidade" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_pais"))
                    vArray.Add("IDempresa" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_empresa"))
                    vArray.Add("IDiban" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_sepa_iban"))
                    vArray.Add("IDuserBloqueio" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userBloqueio"))
                    vArray.Add("NumCliente" & vbTab & ds.Tables(0).Rows(vRegisto).Item("Numcliente"))
                    ' The prospect number and date (next lines) come from the visit columns
                    ' NumVisita and Data_Visita.
                    vArray.Add("NumProspect" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NumVisita"))
                    ' Dates use the "D" code and text fields the "C" code, and the call's result
                    ' is joined after the tab.
                    vArray.Add("DataCliente" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Data_Inscricao"), "D"))
                    vArray.Add("DataProspect" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Data_Visita"), "D"))
                    vArray.Add("Nome" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("nome"), "C"))
                    vArray.Add("Sexo" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("sexo"), "C"))
                    vArray.Add("DataNascimento" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Nascimento"), "D"))
                    vArray.Add("Naturalidade" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Naturalidade"), "C"))
                    vArray.Add("DocIdNum" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("BI"), "C"))
                    vArray.Add("Telemovel" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("telemovel"), "C"))
                    vArray.Add("Telefone" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("telefone"), "C"))
                    vArray.Add("Emergencia" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("contactoEmergencia"), "C"))
                    vArray.Add("Email" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("email"), "C"))
                    vArray.Add("Morada" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("morada"), "C"))
                    vArray.Add("Lugar" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("lugar"), "C"))
                    vArray.Add("CodigoPostal" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("codigo_postal"), "C"))
                    vArray.Add("Localidade" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("localidade"), "C"))
                    vArray.Add("Nota" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Nota"), "C"))
                    vArray.Add("NotaBloqueio" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("BloqueioTornOBS"), "C"))
                    vArray.Add("Codbar" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Codbar"), "C"))
                    vArray.Add("Codpin" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("CodPIN"), "C"))
                    ' The three flags and the two centre values that follow are joined without
                    ' going through TratarCampo.
                    vArray.Add("Bloqueado" & vbTab & ds.Tables(0).Rows(vRegisto).Item("BloqueioTorn"))
                    vArray.Add("NaoEnviaSMS" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NaoEnviarSMS"))
                    vArray.Add("NaoEnviaEmail" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NaoEnviarEmail"))
                    vArray.Add("Centro" & vbTab & ds.Tables(0).Rows(vRegisto).Item("centro"))
                    vArray.Add("CentroLocal" & vbTab & ds.Tables(0).Rows(vRegisto).Item("centrolocal"))

            End Select
            ' The entries keep the order of the Add calls above.
            Return vArray
        End Function

    End Class
End Module
