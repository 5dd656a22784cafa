-- The reports' database: creates it, its user and its rows anew (dates in the current year).
CREATE DATABASE IF NOT EXISTS oblefen CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'oblefen'@'localhost' IDENTIFIED BY 'oblefen';
CREATE USER IF NOT EXISTS 'oblefen'@'127.0.0.1' IDENTIFIED BY 'oblefen';
GRANT ALL ON oblefen.* TO 'oblefen'@'localhost';
GRANT ALL ON oblefen.* TO 'oblefen'@'127.0.0.1';
USE oblefen;
DROP TABLE IF EXISTS umsatz;
DROP TABLE IF EXISTS kunde;
CREATE TABLE kunde (id INT PRIMARY KEY, name VARCHAR(50) NOT NULL, region VARCHAR(20) NOT NULL);
INSERT INTO kunde VALUES (1, 'Albers GmbH', 'Nord'), (2, 'Bauer KG', 'Süd'), (3, 'Claasen AG', 'Nord'), (4, 'Dietz OHG', 'West');
CREATE TABLE umsatz (id INT AUTO_INCREMENT PRIMARY KEY, kunde_id INT NOT NULL, datum DATE NOT NULL, betrag DECIMAL(10,2) NOT NULL);
INSERT INTO umsatz (kunde_id, datum, betrag) VALUES
  (1, MAKEDATE(YEAR(CURDATE()), 20), 1200.00),
  (2, MAKEDATE(YEAR(CURDATE()), 45), 350.50),
  (3, MAKEDATE(YEAR(CURDATE()), 90), 980.00),
  (1, MAKEDATE(YEAR(CURDATE()), 150), 410.00),
  (4, MAKEDATE(YEAR(CURDATE()), 200), 75.25),
  (3, MAKEDATE(YEAR(CURDATE()) - 1, 300), 640.00);
