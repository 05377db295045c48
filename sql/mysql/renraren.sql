-- RenraRen: the admin database (renraren) - the accounts, the products and the users of each
-- account with their products. Plain MySQL; scripts/setup.sh loads it when the database is new.

CREATE TABLE contas (
    ID_Conta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    nomebd VARCHAR(200) NOT NULL,          -- the account's MySQL database, written with Main.Encripta
    grupo VARCHAR(100) NULL
);

CREATE TABLE produtos (
    ID_Produto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    NomeProduto VARCHAR(100) NOT NULL
);

CREATE TABLE users (
    ID_User INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_conta INT NOT NULL,
    login VARCHAR(100) NOT NULL,
    pwd VARCHAR(200) NOT NULL,             -- Main.Encripta of the password
    nome VARCHAR(200) NULL,
    KEY (id_conta)
);

CREATE TABLE users_produtos (
    id_user INT NOT NULL,
    id_produto INT NOT NULL,
    PRIMARY KEY (id_user, id_produto)
);

-- This installation's account (its database renraren_unit) and the two programs as products.
INSERT INTO contas (nomebd, grupo) VALUES ('312D2F24242D212100253C263E', 'HC');
INSERT INTO produtos (NomeProduto) VALUES ('RenraRen'), ('ZALRILIX');
