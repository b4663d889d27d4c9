<!-- Stand-in for a river station's telemeter page (10-minute readings, newest last), served here in its place. -->
<html>
<head>
<meta http-equiv="Content-Type" content="text/html; charset=Shift_JIS">
<title>テレメータ水位(サンプル観測所)</title>
</head>
<body>
<pre>
2026/12/15 09:00 1.21
2026/12/15 09:10 1.23
2026/12/15 09:20 1.26
2026/12/15 09:30 1.30
2026/12/15 09:40 1.35
2026/12/15 09:50 1.41
</pre>
</body>
</html>
