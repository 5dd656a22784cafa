#@von;Von;datetime;firstofcurrentyear
#@bis;Bis;datetime;lastofcurrentyear
#@mindest;Mindestbetrag;int;0
#@titel;Titel;text;Umsatzliste
SELECT k.name AS Kunde, u.datum AS Datum, u.betrag AS Betrag
FROM umsatz u JOIN kunde k ON k.id = u.kunde_id
WHERE u.datum BETWEEN '@von' AND '@bis' AND u.betrag >= @mindest
ORDER BY u.datum
