<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="validarvb.aspx.vb" Inherits="validarvb2.validarvb" %>

<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>Validar contraseña</title>
</head>
<body>
    <form id="Form1" runat="server">
        <p>
            <label for="txtPassword">Contraseña</label>
            <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" />
            <asp:RequiredFieldValidator ID="valPassword1" runat="server" ControlToValidate="txtPassword"
                ErrorMessage="Escriba la contraseña." Text="*" />
            <asp:CompareValidator ID="valPassword2" runat="server" ControlToValidate="txtPassword"
                Operator="DataTypeCheck" Type="Integer" ErrorMessage="La contraseña debe ser numérica." Text="*" />
        </p>
        <p>
            <label for="txtConfirmar">Confirmar</label>
            <asp:TextBox ID="txtConfirmar" runat="server" TextMode="Password" />
            <asp:RequiredFieldValidator ID="valConfirmar" runat="server" ControlToValidate="txtConfirmar"
                ErrorMessage="Confirme la contraseña." Text="*" />
            <asp:CompareValidator ID="valComparar" runat="server" ControlToValidate="txtConfirmar"
                ControlToCompare="txtPassword" ErrorMessage="Las contraseñas no coinciden." Text="*" />
        </p>
        <asp:Button ID="cmdEnviar" runat="server" Text="Enviar" OnClick="puedePasar" />
        <asp:ValidationSummary ID="valSumario" runat="server" />
    </form>
</body>
</html>
