# Zwei Abfragen: die Kunden der Region und ihre Umsätze im Jahr
#@region;Region;Table;Nord;Süd;West
#@jahr;Jahr;int;currentyear
SELECT id, name FROM kunde WHERE region = '@region' ORDER BY name #
SELECT k.name AS Kunde, SUM(u.betrag) AS Summe
FROM umsatz u JOIN kunde k ON k.id = u.kunde_id
WHERE k.region = '@region' AND YEAR(u.datum) = @jahr
GROUP BY k.name ORDER BY k.name
