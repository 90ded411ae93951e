-- The database and its user (run as root).
CREATE DATABASE IF NOT EXISTS glvouchers;
CREATE USER IF NOT EXISTS 'gluser'@'127.0.0.1' IDENTIFIED BY 'glpass';
CREATE USER IF NOT EXISTS 'gluser'@'localhost' IDENTIFIED BY 'glpass';
GRANT ALL ON glvouchers.* TO 'gluser'@'127.0.0.1';
GRANT ALL ON glvouchers.* TO 'gluser'@'localhost';
