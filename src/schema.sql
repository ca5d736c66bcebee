CREATE DATABASE IF NOT EXISTS `user`;
CREATE TABLE IF NOT EXISTS `user`.sample (
    idno VARCHAR(50) NOT NULL PRIMARY KEY,
    userimg LONGBLOB
);
CREATE USER IF NOT EXISTS 'imagesaving'@'localhost' IDENTIFIED BY 'imagesaving';
GRANT ALL PRIVILEGES ON `user`.* TO 'imagesaving'@'localhost';
