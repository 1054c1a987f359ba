-- Database, user, tables and stored procedures of the contacts program (connection "MySQL")
-- and of the categories library (connection "SQLServer"), for MariaDB or MySQL.
CREATE DATABASE IF NOT EXISTS agenda;
CREATE USER IF NOT EXISTS 'agenda'@'localhost' IDENTIFIED BY 'agenda';
GRANT ALL ON agenda.* TO 'agenda'@'localhost';
USE agenda;

-- Column order matters: Form2 reads the grid's cells by position.
CREATE TABLE IF NOT EXISTS contatos (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100) NOT NULL DEFAULT '',
  email VARCHAR(100) NOT NULL DEFAULT '',
  sexo VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE OR REPLACE PROCEDURE listaContatos()
  SELECT id, nome, email, sexo FROM contatos ORDER BY id;
CREATE OR REPLACE PROCEDURE listaContatoPorId(_id INT)
  SELECT id, nome, email, sexo FROM contatos WHERE id = _id;
CREATE OR REPLACE PROCEDURE salvaContato(_nome VARCHAR(100), _email VARCHAR(100), _sexo VARCHAR(20))
  INSERT INTO contatos (nome, email, sexo) VALUES (_nome, _email, _sexo);
CREATE OR REPLACE PROCEDURE atualizaContato(_id INT, _nome VARCHAR(100), _email VARCHAR(100), _sexo VARCHAR(20))
  UPDATE contatos SET nome = _nome, email = _email, sexo = _sexo WHERE id = _id;
CREATE OR REPLACE PROCEDURE deletaContato(_id INT)
  DELETE FROM contatos WHERE id = _id;

CREATE TABLE IF NOT EXISTS Categorias (
  id INT AUTO_INCREMENT PRIMARY KEY,
  nome VARCHAR(100) NOT NULL DEFAULT '',
  evento VARCHAR(100) NOT NULL DEFAULT ''
);

CREATE OR REPLACE PROCEDURE ListaCategorias()
  SELECT id, nome, evento FROM Categorias ORDER BY id;
