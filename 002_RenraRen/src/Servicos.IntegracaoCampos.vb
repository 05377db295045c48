Partial Module Servicos
    Partial Class Service34

        ''' <summary>
        ''' Builds one "field&lt;tab&gt;value" line per column of row vRegisto in the first table of
        ''' ds. Parameters are Object, so member access is late bound and a wrong column name fails
        ''' only at run time.
        ''' </summary>
        Private Shared Function GetArrayCampo(ds As Object, vRegisto As Object, vTabela As Object) As ArrayList
            ' This runs before the table check, so a bad row index or a missing "nome" column
            ' throws even when vTabela is not "atletas".
            Console.WriteLine(ds.Tables(0).Rows(vRegisto).Item("nome"))

            ' A new list is made on each call, so the caller can change the result without
            ' affecting later calls.
            Dim VaArr As New ArrayList

            ' Only "atletas" fills the list. Any other value returns an empty list, never Nothing.
            Select Case vTabela
                Case "atletas"
                    'GRAVAR ARRAY DE CAMPOS
                    VaArr.Add("IDcliente" & vbTab & ds.Tables(0).Rows(vRegisto).Item("codigo"))
                    ' Identifier columns are concatenated raw, with no TratarCampo formatting.
                    VaArr.Add("IDstatus" & vbTab & ds.Tables(0).Rows(vRegisto).Item("ID_Status"))
                    VaArr.Add("IDperfil" & vbTab & ds.Tables(0).Rows(vRegisto).Item("CodPerfil"))
                    VaArr.Add("IDprofissao" & vbTab & ds.Tables(0).Rows(vRegisto).Item("CodProfissao"))
                    VaArr.Add("IDgestor" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_user"))
                    VaArr.Add("IDcomercial" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userComercial"))
                    VaArr.Add("IDprofessor" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userProf"))
                    VaArr.Add("IDtecnico" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userTecnico"))
                    VaArr.Add("IDnif" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_atletas_nif"))
                    VaArr.Add("IDnacionalidade" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_pais"))
                    VaArr.Add("IDempresa" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_empresa"))
                    VaArr.Add("IDiban" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_sepa_iban"))
                    VaArr.Add("IDuserBloqueio" & vbTab & ds.Tables(0).Rows(vRegisto).Item("id_userBloqueio"))
                    VaArr.Add("NumCliente" & vbTab & ds.Tables(0).Rows(vRegisto).Item("Numcliente"))
                    VaArr.Add("NumProspect" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NumVisita"))
                    ' Date columns go through TratarCampo with "D" and text columns with "C". Keep
                    ' the code that matches each column's type when adding fields.
                    VaArr.Add("DataCliente" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Data_Inscricao"), "D"))
                    VaArr.Add("DataProspect" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Data_Visita"), "D"))
                    VaArr.Add("Nome" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("nome"), "C"))
                    VaArr.Add("Sexo" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("sexo"), "C"))
                    VaArr.Add("DataNascimento" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Nascimento"), "D"))
                    VaArr.Add("Naturalidade" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Naturalidade"), "C"))
                    VaArr.Add("DocIdNum" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("BI"), "C"))
                    VaArr.Add("Telemovel" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("telemovel"), "C"))
                    VaArr.Add("Telefone" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("telefone"), "C"))
                    VaArr.Add("Emergencia" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("contactoEmergencia"), "C"))
                    VaArr.Add("Email" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("email"), "C"))
                    VaArr.Add("Morada" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("morada"), "C"))
                    VaArr.Add("Lugar" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("lugar"), "C"))
                    VaArr.Add("CodigoPostal" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("codigo_postal"), "C"))
                    VaArr.Add("Localidade" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("localidade"), "C"))
                    VaArr.Add("Nota" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Nota"), "C"))
                    VaArr.Add("NotaBloqueio" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("BloqueioTornOBS"), "C"))
                    VaArr.Add("Codbar" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("Codbar"), "C"))
                    VaArr.Add("Codpin" & vbTab & Main.TratarCampo(ds.Tables(0).Rows(vRegisto).Item("CodPIN"), "C"))
                    ' Block and opt-out flags and the centre columns are written as raw values.
                    VaArr.Add("Bloqueado" & vbTab & ds.Tables(0).Rows(vRegisto).Item("BloqueioTorn"))
                    VaArr.Add("NaoEnviaSMS" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NaoEnviarSMS"))
                    VaArr.Add("NaoEnviaEmail" & vbTab & ds.Tables(0).Rows(vRegisto).Item("NaoEnviarEmail"))
                    VaArr.Add("Centro" & vbTab & ds.Tables(0).Rows(vRegisto).Item("centro"))
                    VaArr.Add("CentroLocal" & vbTab & ds.Tables(0).Rows(vRegisto).Item("centrolocal"))

            End Select
            Return VaArr
        End Function

    End Class
End Module
