<%@ Page %>
<%@ Register TagPrefix="evo" Namespace="EvolutilityToolbar" Assembly="EvolutilityToolbar" %>
<html><body><div><div><div>Evolutility demo page
<evo:EvoFooter runat="server" M1="evolutility" M2="demo" MID="12" Site="example" />
</body></html>
