CREATE DATABASE IF NOT EXISTS `canamon`;

CREATE TABLE IF NOT EXISTS `canamon`.`tblanydesk` (
    `id` INT AUTO_INCREMENT PRIMARY KEY,
    `anydeskid` VARCHAR(20) NOT NULL,
    `computername` VARCHAR(255),
    `lastreport` DATETIME
);
