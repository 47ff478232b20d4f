<%@ Page %>
<html>
<head><title>ValraTia</title></head>
<frameset rows="70,*">
  <frame name="TopBar" src="TopBar.aspx" scrolling="no" />
  <frameset cols="190,*">
    <frame name="Navigation" src="Navigation.aspx" />
    <frame name="MainPage" src="MainPage.aspx" />
  </frameset>
</frameset>
</html>
