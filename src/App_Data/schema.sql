CREATE DATABASE IF NOT EXISTS provadgv CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'provadgv'@'localhost' IDENTIFIED BY 'provadgv';
GRANT ALL ON provadgv.* TO 'provadgv'@'localhost';
USE provadgv;
CREATE TABLE IF NOT EXISTS Prodotti (IdProdotto INT PRIMARY KEY, NomeProdotto VARCHAR(100) NOT NULL, QuantitàOrdinata INT NOT NULL);
INSERT IGNORE INTO Prodotti VALUES (1, 'Banane', 10), (2, 'Arance', 5), (3, 'Mele', 10), (4, 'Ananas', 3), (5, 'Pere', 7);
CREATE TABLE IF NOT EXISTS Utenti (Nome VARCHAR(64) PRIMARY KEY, Hash CHAR(44) NOT NULL, Email VARCHAR(128));
